' CrearXMLCuentas assembles the CORPME-eDoc request with LINQ to XML from company, exercise,
' document and address arguments, and saves it to PathXmlEntrada. FirmarEnviarDeposito hands such
' a file to RalvaRia.FirmaEnvio, and FirmarReEnviarFormulario resends from a zip path. Both choose
' the development or production call from My.Settings.PruebasEnvio and write the raw response text
' to PathXmlSalida. GenerarMensajeRetorno then reads that file back to build the user message and
' the acknowledgement PDF and zip names, so the response must be on disk before it is parsed.
Imports BradeTo.D2.Utiles
Imports bradeto.d2.Depuracion.Formularios
Imports System
Imports System.IO
Imports Itextsharp.text
Imports Itextsharp.text.pdf
Imports System.Xml
Imports System.Xml.Linq
Imports RalvaRia


''' <summary>
''' Builds the CORPME-eDoc submission XML. Also wraps sending and resending it through
''' RalvaRia.FirmaEnvio, and turns the service's response file into a user message.
''' </summary>
Public Class clsXmlCORPMEeDoc

    ''' <summary>
    ''' Fixed codes copied verbatim into the XML or the service calls: the two entry types choose
    ''' the value of Entrada/Tipo, and the last two constants identify the application and request
    ''' type to FirmaEnvio.
    ''' </summary>
    Private Const NumDocs As String = "1"
    Private Const TipoIdentificadorAdministrativo As String = "2"
    Private Const TipoPersonalidad As String = "3"
    Private Const OperacionMercantil As String = "73"
    Private Const TipoEntradaInicial As String = "1"
    Private Const TipoEntradaSubsanacion As String = "2"
    Public Const LibroSubsanacion As String = "2"
    Private Const CodVia As String = "Calle"
    Private Const ConstanteCodigoAplicacion As String = "D2"
    Private Const ConstanteTipoSolicitud As String = "DEPOSITO_CUENTAS"


    ''' <summary>
    ''' AnyoEntradaSubsanacion and NumEntradaSubsanacion are written only when EsSubsanacion is
    ''' True, so callers must pass real values in that case; otherwise their defaults are ignored.
    ''' </summary>
    Public Shared Sub CrearXMLCuentas(PathXmlEntrada As String, ByVal CodRegistro As String, ByVal NIF As String, _
                                ByVal RazonSocial As String, ByVal Ejercicio As Integer, ByVal CodigoLetras As String, _
                                ByVal fecha As String, ByVal NumeroDocumento As String, pathZip As String, pathPdf As String, _
                                ByVal Municipio As String, ByVal Direccion As String, ByVal CodPostal As String, ByVal CodProvincia As Integer, _
                                ByVal EsSubsanacion As Boolean, Optional AnyoEntradaSubsanacion As Integer = 0, Optional NumEntradaSubsanacion As String = "0")

        Dim xIdentificadorAdministrativo As XElement
        Dim xIdentificacionDepositante As XElement
        Dim xDepositante As XElement
        Dim xDatosOperacion As XElement
        Dim xTipoOperacion As XElement
        Dim xEntrada As XElement
        Dim xIdentificacionDocumento As XElement
        Dim xSociedad As XElement
        Dim xObjetos As XElement
        Dim xDestinatario As XElement
        Dim xDomicilio As XElement
        Dim xDatosFacturacion As XElement
        Dim xDatosPrivados As XElement
        Dim xFicheros As XElement
        Dim xDocumentos As XElement

        ' This single element is added both under Identificacion_Depositante and under
        ' Destinatario. LINQ to XML copies an element that already has a parent when it is added
        ' again, so both places get the same Tipo and NIF.
        xIdentificadorAdministrativo = New XElement("Identificador_Administrativo", _
            New XElement("Tipo", TipoIdentificadorAdministrativo), _
            New XElement("Numero_Documento", NIF))

        xIdentificacionDepositante = New XElement("Identificacion_Depositante", _
            New XElement("Tipo_Personalidad", TipoPersonalidad), _
            New XElement("Nombre", RazonSocial), _
            xIdentificadorAdministrativo)

        xDepositante = New XElement("Depositante", _
            xIdentificacionDepositante, _
            New XElement("Datos_Contacto"))

        ' Nesting is built inside out: Deposito_Cuentas holds the exercise, the accounts class and
        ' the depositor, and is then wrapped by Datos_Operacion, Mercantil and Tipo_Operacion.
        xDatosOperacion = New XElement("Datos_Operacion", _
            New XElement("Deposito_Cuentas", _
                New XElement("Ejercicio", Ejercicio), _
                New XElement("Clase_Cuentas", CodigoLetras), _
                xDepositante))

        xTipoOperacion = New XElement("Tipo_Operacion", _
            New XElement("Mercantil", _
                New XElement("Operacion", OperacionMercantil), _
                xDatosOperacion))

        ' A correction entry carries its Tipo plus the earlier entry's book, year and number,
        ' while an initial filing carries only its Tipo.
        If EsSubsanacion = True Then
            xEntrada = New XElement("Entrada", _
                New XElement("Tipo", TipoEntradaSubsanacion), _
                New XElement("NumEntradaMercantil", _
                    New XElement("Libro", "2"), _
                    New XElement("Anyo", AnyoEntradaSubsanacion), _
                    New XElement("Numero", NumEntradaSubsanacion)))
        Else
            xEntrada = New XElement("Entrada", New XElement("Tipo", TipoEntradaInicial))
        End If

        ' The order of arguments fixes the order in the output: operation type, date, document
        ' number, then Entrada.
        xIdentificacionDocumento = New XElement("Identificacion_Documento", _
             xTipoOperacion, _
             New XElement("Fecha_Documento", fecha), _
             New XElement("Numero_Documento", NumeroDocumento), _
             xEntrada)

        xSociedad = New XElement("Sociedad", _
               New XElement("Denominacion_Social", RazonSocial), _
               New XElement("CIF", NIF))

        ' Numero_Sociedades is fixed at 1 because exactly one Sociedad child is added.
        xObjetos = New XElement("Objetos", _
             New XElement("Sociedades", New XAttribute("Numero_Sociedades", "1"), _
             xSociedad))

        xDestinatario = New XElement("Destinatario", _
             New XElement("Tipo_Personalidad", TipoPersonalidad), _
             New XElement("Nombre", RazonSocial), _
             xIdentificadorAdministrativo)

        ' The street type is always CodVia and the country always ES; only the municipality,
        ' street name, postcode and province come from the caller.
        xDomicilio = New XElement("Domicilio", _
            New XElement("Des_Municipio", Municipio), _
            New XElement("Cod_Tipo_Via", CodVia), _
            New XElement("Nombre_Via", Direccion), _
            New XElement("Codigo_Postal", CodPostal), _
            New XElement("Cod_Provincia", CodProvincia), _
            New XElement("Pais", "ES"))

        xDatosFacturacion = New XElement("Datos_Facturacion", xDestinatario, xDomicilio)

        ' Billing data, document identification and companies are placed under Envio_Tramite in
        ' that order.
        xDatosPrivados = New XElement("Datos_PRIVADO", _
             New XElement("Envio_Tramite", _
                          xDatosFacturacion, _
                          xIdentificacionDocumento, _
                          xObjetos))

        ' Numero_Ficheros has to match the Fichero children. With pathPdf Nothing or empty, only
        ' the zip is listed and the count is 1; with a PDF path, both files are listed and the
        ' count is 2.
        If String.IsNullOrEmpty(pathPdf) Then
            xFicheros = New XElement("Ficheros", _
                New XAttribute("Numero_Ficheros", "1"), _
                New XElement("Fichero", New XElement("Nombre_Fichero", pathZip)))
        Else
            xFicheros = New XElement("Ficheros", _
                New XAttribute("Numero_Ficheros", "2"), _
                New XElement("Fichero", New XElement("Nombre_Fichero", pathZip)), _
                New XElement("Fichero", New XElement("Nombre_Fichero", pathPdf)))
        End If

        ' A single Documento wraps the file list and sets Firma_Electronica to S.
        xDocumentos = New XElement("Documentos", _
                 New XAttribute("Numero_Documentos", "1"), _
                 New XElement("Documento", _
                    xFicheros, _
                    New XElement("Firma_Electronica", "S")))

        ' Codigo_Registro is the only root attribute, and the private data come before Documentos.
        Dim xml As XDocument = New XDocument( _
                 New XDeclaration("1.0", "UTF-8", "yes"), _
                 New XElement("CORPME-eDoc", _
                    New XAttribute("Codigo_Registro", CodRegistro), _
                    xDatosPrivados, _
                    xDocumentos))


        ' The tree is loaded into an XmlDocument through an XmlReader, and a declaration with
        ' version 1.0, UTF-8 and no standalone attribute is inserted before the root element
        ' before saving.
        Dim xmlDoc As New System.Xml.XmlDocument

        Dim xmlDeclaration As XmlDeclaration
        Dim root As XmlElement
        Using xmlWriter As System.Xml.XmlReader = xml.CreateReader() ' XmlReader over XDocument
            xmlDoc.Load(xmlWriter)
        End Using
        xmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        root = xmlDoc.DocumentElement
        xmlDoc.InsertBefore(xmlDeclaration, root)
        ' Save creates or overwrites the file. Nothing in this method catches errors, so XML or IO
        ' exceptions reach the caller.
        xmlDoc.Save(PathXmlEntrada)

    End Sub

    ''' <summary>
    ''' Returns the Boolean from the FirmaEnvio call itself. MensajeRetorno and the two file names
    ''' are derived separately from codRetorno and the saved response.
    ''' </summary>
    Public Shared Function FirmarEnviarDeposito(ByVal PathXmlEntrada As String, ByVal PathXmlSalida As String, ByRef MensajeRetorno As String, _
                                                ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String) As Boolean
        Dim oFirmaEnvio As RalvaRia.FirmaEnvio = New RalvaRia.FirmaEnvio
        Dim codRetorno As RalvaRia.FirmaEnvio.eCodigoRespuesta
        Dim Resultxml As String = String.Empty
        Dim result As Boolean

        ' In test mode the development call also receives the registry code, base URL and LDAP
        ' host from the Test settings.
        If My.Settings.PruebasEnvio Then
            result = oFirmaEnvio.FirmaEnvioDesarrollo(ConstanteCodigoAplicacion, My.Application.Info.Version.ToString, ConstanteTipoSolicitud, PathXmlEntrada, True, False, codRetorno, Resultxml, My.Settings.TestConstanteCodigoRegistro, My.Settings.TestConstanteURLBaseServicio, My.Settings.TestConstanteLDAPHost, String.Empty, String.Empty)
        Else
            result = oFirmaEnvio.FirmarEnviar(ConstanteCodigoAplicacion, My.Application.Info.Version.ToString, ConstanteTipoSolicitud, PathXmlEntrada, True, False, codRetorno, Resultxml)
        End If

        ' The response has to be written first because GenerarMensajeRetorno loads it from
        ' PathXmlSalida. An empty Resultxml gives a file that fails to load, which leads to the
        ' fallback message.
        File.WriteAllText(PathXmlSalida, Resultxml)
        MensajeRetorno = GenerarMensajeRetorno(PathXmlSalida, codRetorno, nombrePDFAcuse, nombreZipRetorno)
        Return result
    End Function

    ''' <summary>
    ''' Resends using a zip path plus the access NIF and the confirmed presenter name, surnames and
    ''' email. The test switch, response file and message handling follow the same steps as
    ''' FirmarEnviarDeposito.
    ''' </summary>
    Public Shared Function FirmarReEnviarFormulario(ByVal PathXmlSalida As String, ByVal PathFicheroZipRetorno As String, _
                                                    ByRef MensajeRetorno As String, ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String, _
                                                    ByVal CodAccesoNif As String, ByVal PresentanteNombreConfirmado As String, _
                                                    ByVal PresentanteApellidosConfirmados As String, ByVal PresentanteCorreoConfirmado As String) As Boolean

        Dim oReenvio As RalvaRia.FirmaEnvio = New RalvaRia.FirmaEnvio
        Dim codRetorno As RalvaRia.FirmaEnvio.eCodigoRespuesta
        Dim Resultxml As String = String.Empty
        Dim result As Boolean

        If My.Settings.PruebasEnvio Then
            result = oReenvio.ReenvioDesarrollo(ConstanteCodigoAplicacion, PathFicheroZipRetorno, CodAccesoNif, PresentanteNombreConfirmado, PresentanteApellidosConfirmados, PresentanteCorreoConfirmado, codRetorno, Resultxml, My.Settings.TestConstanteCodigoRegistro, My.Settings.TestConstanteURLBaseServicio, My.Settings.TestConstanteLDAPHost, String.Empty, String.Empty)
        Else
            result = oReenvio.Reenvio(ConstanteCodigoAplicacion, PathFicheroZipRetorno, CodAccesoNif, PresentanteNombreConfirmado, PresentanteApellidosConfirmados, PresentanteCorreoConfirmado, codRetorno, Resultxml)
        End If

        System.IO.File.WriteAllText(PathXmlSalida, Resultxml)
        MensajeRetorno = GenerarMensajeRetorno(PathXmlSalida, codRetorno, nombrePDFAcuse, nombreZipRetorno)
        Return result
    End Function

    ''' <summary>
    ''' A codRetorno of 0 reads Id_Tramite and the acknowledgement PDF name; any other code reads
    ''' the description and, when present, the procedure id, retry flag and zip name. Both ByRef
    ''' names are cleared only after the file loads, so on success nombreZipRetorno stays empty and
    ''' on error nombrePDFAcuse stays empty.
    ''' </summary>
    Private Shared Function GenerarMensajeRetorno(ByVal PathXmlSalida As String, ByVal codRetorno As FirmaEnvio.eCodigoRespuesta, ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String) As String
        Dim msgError As String
        Try
            Dim xmlRetorno As XDocument = XDocument.Load(PathXmlSalida)
            Dim elemento As XElement

            Dim msgResultado = String.Empty
            nombrePDFAcuse = String.Empty
            nombreZipRetorno = String.Empty

            If (codRetorno = 0) Then
                msgResultado = "Depósito de cuentas correctamente enviado." & vbCrLf

                ' Indexing the Descendants sequence takes the first match anywhere in the
                ' document. If the element is absent, reading it throws and the Catch block
                ' supplies the short success text.
                elemento = xmlRetorno.Descendants("Id_Tramite")(0)
                msgResultado &= "Id_Tramite: " & elemento.Value

                elemento = xmlRetorno.Descendants("NombreFicheroAcuseEntrada")(0)
                nombrePDFAcuse = elemento.Value
            Else
                msgResultado = "Error en el envío del depósito de cuentas." & vbCrLf

                elemento = xmlRetorno.Descendants("DescripcionRespuesta")(0)
                msgResultado &= elemento.Value & vbCrLf

                elemento = xmlRetorno.Descendants("Id_Tramite")(0)
                ' Id_Tramite is appended only when it has text; an element that is present but
                ' empty adds nothing.
                If Not String.IsNullOrEmpty(elemento.Value) Then
                    msgResultado &= "Id_Tramite: " & elemento.Value

                    msgResultado &= vbCrLf
                End If

                elemento = xmlRetorno.Descendants("EnvioReintentable")(0)
                If Not String.IsNullOrEmpty(elemento.Value) Then
                    ' Upper-casing first makes the check case-insensitive, so True, true and TRUE
                    ' all add the retry notice.
                    If (elemento.Value.ToUpper = "TRUE") Then
                        msgResultado &= "La próxima vez se intentará un reenvío con los mismos datos anteriores."
                    End If
                End If

                ' nombreZipRetorno is set only on this error path, and only when
                ' NombreFicheroDPRZip has text.
                elemento = xmlRetorno.Descendants("NombreFicheroDPRZip")(0)
                If Not String.IsNullOrEmpty(elemento.Value) Then
                    nombreZipRetorno = elemento.Value
                End If

            End If
            msgError = msgResultado

        Catch ex As Exception
            ' Any failure to read or parse the response ends up here, whether a missing file,
            ' empty or malformed XML, or an absent element. The message then depends only on
            ' codRetorno, and non-zero codes append the return code.
            If (codRetorno = 0) Then
                msgError = "Depósito de cuentas correctamente enviado."
            Else
                msgError = "Error en el envío del depósito de cuentas." & vbCrLf & _
                    "Código retorno: " & codRetorno
            End If

        End Try

        Return msgError
    End Function

End Class
