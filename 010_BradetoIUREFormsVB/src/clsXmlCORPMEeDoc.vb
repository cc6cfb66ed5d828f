' Writes the CORPME-eDoc request to a file, hands that file to RalvaRia.FirmaEnvio for signing and
' sending, and turns the service's reply into a user message. A send runs in order:
' InicializarVariablesEnvio sets the shared operation values, CrearXMLCuentas writes the request
' XML to PathXmlEntrada, and FirmarEnviarFormulario sends that path. Both send methods store the
' reply XML in PathXmlSalida, and GenerarMensajeRetorno reads it back from disk to build the
' message and the output file names. The shared fields are read when the XML is built and sent, so
' changes to them affect every later call.
Imports System.IO

''' <summary>
''' Builds the CORPME-eDoc request XML and signs and sends or resends it through
''' RalvaRia.FirmaEnvio. All state is shared, so concurrent sends share the same settings.
''' </summary>
Public Class clsXmlCORPMEeDoc

#Region "Constantes para el XML"

    Const NumDocs = "1"
    Const TipoIdentificadorAdministrativo = "2"
    Const TipoPersonalidad = "3"
    Const TipoEntradaInicial = "1"
    Const TipoEntradaSubsanacion = "2"
    Const CodVia = "Calle"
    ''' <summary>
    ''' Passed as the first argument of every FirmaEnvio call, in both the test and the real
    ''' branches.
    ''' </summary>
    Const ConstanteCodigoAplicacion As String = "IURE"
    ''' <summary>
    ''' Mutable shared value, written into Tipo_Operacion/Mercantil/Operacion when the XML is built,
    ''' not at declaration.
    ''' </summary>
    Private Shared OperacionMercantil As String = "316"
    ''' <summary>
    ''' Public and mutable, so callers can override it; it only appears in the Libro element of a
    ''' correction entry.
    ''' </summary>
    Public Shared LibroSubsanacion As String = "99"
    ''' <summary>
    ''' Sent as the request type on first sends only; the resend calls don't take it.
    ''' </summary>
    Private Shared ConstanteTipoSolicitud As String = "DECLARACION_TITULARES_REALES"
#End Region

    ''' <summary>
    ''' Only AltaRegistrosMercantiles resets the three shared fields, to the same values they start
    ''' with; any other form type leaves whatever an earlier call or caller set.
    ''' </summary>
    Public Shared Sub InicializarVariablesEnvio(ByVal TipoIURE As Bradeto.IURE.Dominios.TipoFormulario.enumTipoFormulario)
        If TipoIURE = Bradeto.IURE.Dominios.TipoFormulario.enumTipoFormulario.AltaRegistrosMercantiles Then
            OperacionMercantil = "316"
            LibroSubsanacion = "99"
            ConstanteTipoSolicitud = "DECLARACION_TITULARES_REALES"

        End If
    End Sub

    ''' <summary>
    ''' Writes the request XML file and returns nothing; the file at PathXmlEntrada is what
    ''' FirmarEnviarFormulario later sends. Because AnyoEntradaSubsanacion is an Integer, its
    ''' default of Nothing becomes 0.
    ''' </summary>
    Public Shared Sub CrearXMLCuentas(ByVal PathXmlEntrada As String, ByVal CodRegistro As String, ByVal NIF As String, ByVal RazonSocial As String, ByVal Ejercicio As Integer, ByVal CodigoLetras As String, ByVal fecha As String, ByVal NumeroDocumento As String, ByVal pathZip As String, ByVal pathPdf As String, ByVal Municipio As String, ByVal Direccion As String, ByVal CodPostal As String, ByVal CodProvincia As Integer, ByVal EsSubsanacion As Boolean, Optional ByVal AnyoEntradaSubsanacion As Integer = Nothing, Optional ByVal NumEntradaSubsanacion As String = "0")
        Dim identificadorAdministrativo As Xml.Linq.XElement = New Xml.Linq.XElement("Identificador_Administrativo", New Xml.Linq.XElement("Tipo", TipoIdentificadorAdministrativo), New Xml.Linq.XElement("Numero_Documento", NIF))

        ' Reads the shared OperacionMercantil, so InicializarVariablesEnvio or a direct assignment
        ' must come before this call to take effect.
        Dim tipoOperacion As Xml.Linq.XElement = New Xml.Linq.XElement("Tipo_Operacion", New Xml.Linq.XElement("Mercantil", New Xml.Linq.XElement("Operacion", OperacionMercantil)))

        Dim entrada As Xml.Linq.XElement
        If EsSubsanacion Then
            ' A correction entry refers to an earlier registry entry through Libro, Anyo and
            ' Numero. With the defaults it would carry Anyo 0 and Numero "0", so callers pass real
            ' values when EsSubsanacion is True.
            entrada = New Xml.Linq.XElement("Entrada", New Xml.Linq.XElement("Tipo", TipoEntradaSubsanacion), New Xml.Linq.XElement("NumEntradaMercantil", New Xml.Linq.XElement("Libro", LibroSubsanacion), New Xml.Linq.XElement("Anyo", AnyoEntradaSubsanacion), New Xml.Linq.XElement("Numero", NumEntradaSubsanacion)))
        Else
            ' A first submission carries only the Tipo element, with no entry number.
            entrada = New Xml.Linq.XElement("Entrada", New Xml.Linq.XElement("Tipo", TipoEntradaInicial))
        End If

        Dim identificacionDocumento As Xml.Linq.XElement = New Xml.Linq.XElement("Identificacion_Documento", tipoOperacion, New Xml.Linq.XElement("Fecha_Documento", fecha), New Xml.Linq.XElement("Numero_Documento", NumeroDocumento), entrada)
        ' NIF is written twice, as CIF here and as the recipient's Numero_Documento in
        ' identificadorAdministrativo.
        Dim sociedad As Xml.Linq.XElement = New Xml.Linq.XElement("Sociedad", New Xml.Linq.XElement("Denominacion_Social", RazonSocial), New Xml.Linq.XElement("CIF", NIF))

        ' Numero_Sociedades is fixed at "1" because exactly one Sociedad child is added.
        Dim objeto As Xml.Linq.XElement = New Xml.Linq.XElement("Objetos", New Xml.Linq.XElement("Sociedades", New Xml.Linq.XAttribute("Numero_Sociedades", "1"), sociedad))

        Dim destinatario As Xml.Linq.XElement = New Xml.Linq.XElement("Destinatario", New Xml.Linq.XElement("Tipo_Personalidad", TipoPersonalidad), New Xml.Linq.XElement("Nombre", RazonSocial), identificadorAdministrativo)

        ' CodVia is always the street type and the country is always "ES"; only the municipality,
        ' street, postcode and province vary.
        Dim domicilio As Xml.Linq.XElement = New Xml.Linq.XElement("Domicilio", New Xml.Linq.XElement("Des_Municipio", Municipio), New Xml.Linq.XElement("Cod_Tipo_Via", CodVia), New Xml.Linq.XElement("Nombre_Via", Direccion), New Xml.Linq.XElement("Codigo_Postal", CodPostal), New Xml.Linq.XElement("Cod_Provincia", CodProvincia), New Xml.Linq.XElement("Pais", "ES"))

        Dim datosFacturacion As Xml.Linq.XElement = New Xml.Linq.XElement("Datos_Facturacion", destinatario, domicilio)


        ' Child order inside Envio_Tramite is billing data, then document identification, then
        ' objects, as built here.
        Dim datosPrivados As Xml.Linq.XElement = New Xml.Linq.XElement("Datos_PRIVADO", New Xml.Linq.XElement("Envio_Tramite", datosFacturacion, identificacionDocumento, objeto))

        Dim ficheros As Xml.Linq.XElement
        ' The count attribute must match the Fichero children. If pathPdf is empty, only the zip
        ' is listed with Numero_Ficheros "1"; if a PDF path is given, it is listed after the zip
        ' with "2".
        If String.IsNullOrEmpty(pathPdf) Then
            ficheros = New Xml.Linq.XElement("Ficheros", New Xml.Linq.XAttribute("Numero_Ficheros", "1"), New Xml.Linq.XElement("Fichero", New Xml.Linq.XElement("Nombre_Fichero", pathZip)))
        Else
            ficheros = New Xml.Linq.XElement("Ficheros", New Xml.Linq.XAttribute("Numero_Ficheros", "2"), New Xml.Linq.XElement("Fichero", New Xml.Linq.XElement("Nombre_Fichero", pathZip)), New Xml.Linq.XElement("Fichero", New Xml.Linq.XElement("Nombre_Fichero", pathPdf)))
        End If


        ' Exactly one Documento is emitted, flagged as electronically signed with "S".
        Dim documentos As Xml.Linq.XElement = New Xml.Linq.XElement("Documentos", New Xml.Linq.XAttribute("Numero_Documentos", "1"), New Xml.Linq.XElement("Documento", ficheros, New Xml.Linq.XElement("Firma_Electronica", "S")))

        Dim doc As New Xml.Linq.XDocument(New Xml.Linq.XDeclaration("1.0", "UTF-8", "yes"), New Xml.Linq.XElement("CORPME-eDoc", New Xml.Linq.XAttribute("Codigo_Registro", CodRegistro), datosPrivados, documentos))

        'Indentamos el XML (añadir saltos de línea y tabuladores)
        Dim documentoXml As New Xml.XmlDocument
        ' The LINQ tree is loaded into an XmlDocument so that XmlDocument.Save does the
        ' formatting.
        Using xmlReader As Xml.XmlReader = doc.CreateReader
            documentoXml.Load(xmlReader)
        End Using
        ' Passing Nothing for standalone means the declaration in the saved file has no standalone
        ' attribute, unlike the XDeclaration above.
        Dim xmlDec As Xml.XmlDeclaration = documentoXml.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Dim root As Xml.XmlElement = documentoXml.DocumentElement
        ' Inserted before the root so the saved file starts with the declaration.
        documentoXml.InsertBefore(xmlDec, root)
        documentoXml.Save(PathXmlEntrada)

    End Sub


    ''' <summary>
    ''' Returns the success flag from the FirmaEnvio call. The ByRef outputs come from parsing the
    ''' reply file, so the reply is written to disk before it is read.
    ''' </summary>
    Public Shared Function FirmarEnviarFormulario(ByVal PruebasEnvio As Boolean, ByVal PathXmlEntrada As String, ByVal PathXmlSalida As String, ByRef MensajeRetorno As String, ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String) As Boolean
        Dim ObjEnvioDocsCORPME As RalvaRia.FirmaEnvio = New RalvaRia.FirmaEnvio()

        Dim CodRetorno As RalvaRia.FirmaEnvio.eCodigoRespuesta
        Dim XmlRetorno As String = String.Empty

        ' The test branch adds the test registry code, base URL and LDAP host from My.Settings;
        ' the real branch takes no endpoint arguments.
        If PruebasEnvio Then
            ' Utilizar como Primer parámetro el código que distingue el desarrollo de la aplicación de los otros proyectos que se integran con ralvaRia
            FirmarEnviarFormulario = ObjEnvioDocsCORPME.FirmaEnvioDesarrollo(ConstanteCodigoAplicacion, My.Application.Info.Version.ToString(), ConstanteTipoSolicitud, PathXmlEntrada, True, False, CodRetorno, XmlRetorno, My.Settings.TestConstanteCodigoRegistro, My.Settings.TestConstanteURLBaseServicio, My.Settings.TestConstanteLDAPHost, String.Empty, String.Empty)
        Else
            FirmarEnviarFormulario = ObjEnvioDocsCORPME.FirmarEnviar(ConstanteCodigoAplicacion, My.Application.Info.Version.ToString(), ConstanteTipoSolicitud, PathXmlEntrada, True, False, CodRetorno, XmlRetorno)
        End If

        'Guardamos el XML de retorno en el fichero PathSalida
        File.WriteAllText(PathXmlSalida, XmlRetorno)
        ' Runs even when the send failed. If XmlRetorno was empty or not XML, the parser falls
        ' back to a message built from CodRetorno alone.
        MensajeRetorno = GenerarMensajeRetorno(PathXmlSalida, CodRetorno, nombrePDFAcuse, nombreZipRetorno)
    End Function

    ''' <summary>
    ''' Resends from a zip file rather than the request XML, together with the NIF and the confirmed
    ''' presenter name, surnames and email. It returns the service's flag, and the reply goes
    ''' through the same file-then-parse path as a first send.
    ''' </summary>
    Public Shared Function FirmarReEnviarFormulario(ByVal PruebasEnvio As Boolean, ByVal PathXmlSalida As String, ByVal PathFicheroZipRetorno As String, ByRef MensajeRetorno As String, ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String, ByVal CodAccesoNif As String, ByVal PresentanteNombreConfirmado As String, ByVal PresentanteApellidosConfirmados As String, ByVal PresentanteCorreoConfirmado As String) As Boolean
        Dim ObjReEnvioDocsCORPME As RalvaRia.FirmaEnvio = New RalvaRia.FirmaEnvio()

        Dim CodRetorno As RalvaRia.FirmaEnvio.eCodigoRespuesta
        Dim XmlRetorno As String = String.Empty

        If PruebasEnvio Then
            ' Utilizar como Primer parámetro el código que distingue el desarrollo de la aplicación de los otros proyectos que se integran con ralvaRia
            FirmarReEnviarFormulario = ObjReEnvioDocsCORPME.ReenvioDesarrollo(ConstanteCodigoAplicacion, PathFicheroZipRetorno, CodAccesoNif, PresentanteNombreConfirmado, PresentanteApellidosConfirmados, PresentanteCorreoConfirmado, CodRetorno, XmlRetorno, My.Settings.TestConstanteCodigoRegistro, My.Settings.TestConstanteURLBaseServicio, My.Settings.TestConstanteLDAPHost, String.Empty, String.Empty)
        Else
            ' ConstanteTipoSolicitud and the version are not passed here, unlike in FirmarEnviar.
            FirmarReEnviarFormulario = ObjReEnvioDocsCORPME.Reenvio(ConstanteCodigoAplicacion, PathFicheroZipRetorno, CodAccesoNif, PresentanteNombreConfirmado, PresentanteApellidosConfirmados, PresentanteCorreoConfirmado, CodRetorno, XmlRetorno)
        End If

        'Guardamos el XML de retorno en el fichero PathXmlSalida
        File.WriteAllText(PathXmlSalida, XmlRetorno)

        ' On a failed resend, nombreZipRetorno can again receive a zip name from
        ' NombreFicheroDPRZip.
        MensajeRetorno = GenerarMensajeRetorno(PathXmlSalida, CodRetorno, nombrePDFAcuse, nombreZipRetorno)
    End Function

    ''' <summary>
    ''' Builds the message from both the return code and the reply file. Only the first match of
    ''' each element is read, wherever it sits in the tree.
    ''' </summary>
    Private Shared Function GenerarMensajeRetorno(ByVal PathXmlSalida As String, ByVal codRetorno As RalvaRia.FirmaEnvio.eCodigoRespuesta, ByRef nombrePDFAcuse As String, ByRef nombreZipRetorno As String) As String
        'Leemos el XML de retorno
        'Primero intentamos leer el xml de retorno como tipo Xdocument
        Try
            ' If loading fails, the catch branch runs before the ByRef outputs are cleared, so
            ' they keep the values the caller passed in.
            Dim xmlDoc As XDocument = XDocument.Load(PathXmlSalida)

            Dim xElement As Xml.Linq.XElement

            Dim MensajeRetorno As String = String.Empty
            nombrePDFAcuse = String.Empty
            nombreZipRetorno = String.Empty
            'Si el código de retorno es success
            If codRetorno = RalvaRia.FirmaEnvio.eCodigoRespuesta.Correcta Then ' El proceso ha terminado exitosamente
                MensajeRetorno = "Formulario correctamente enviado." & vbCrLf
                'Hay que ajustarse al XML que nos dan (los puntos indispensables son que los nombres de los elementos que se van a recuperar no cambien, y que se recuperen siempre con ElementAtOrDefault(0) para coger el primero)
                xElement = xmlDoc.Descendants("Id_Tramite").ElementAtOrDefault(0)
                ' If Id_Tramite or NombreFicheroAcuseEntrada is missing, reading Value on Nothing
                ' throws and the catch returns the short success text. Example: with Id_Tramite
                ' "ABC" the result is "Formulario correctamente enviado." then a line break, then
                ' "Id_Tramite: ABC".
                MensajeRetorno += "Id_Tramite: " + xElement.Value

                xElement = xmlDoc.Descendants("NombreFicheroAcuseEntrada").ElementAtOrDefault(0)
                ' Asignamos a la cadena nombrePDFAcuse el nombre del PDF de retorno
                nombrePDFAcuse = xElement.Value

            Else
                ' El proceso ha terminado erróneamente
                MensajeRetorno = "Error en el envío del formulario." & vbCrLf

                ' On the error path, a missing element makes the Value read throw, and control
                ' goes to the catch, which returns the message built from the code alone.
                xElement = xmlDoc.Descendants("DescripcionRespuesta").ElementAtOrDefault(0)
                MensajeRetorno += xElement.Value & vbCrLf

                xElement = xmlDoc.Descendants("Id_Tramite").ElementAtOrDefault(0)
                If Not String.IsNullOrEmpty(xElement.Value) Then
                    MensajeRetorno += "Id_Tramite: " + xElement.Value
                    MensajeRetorno += vbCrLf
                End If

                xElement = xmlDoc.Descendants("EnvioReintentable").ElementAtOrDefault(0)
                If (Not String.IsNullOrEmpty(xElement.Value)) Then
                    ' The comparison ignores case, so "true" and "True" both add the retry notice.
                    If (xElement.Value.ToUpper() = "TRUE") Then
                        MensajeRetorno += "La próxima vez se intentará un reenvío con los mismos datos anteriores."
                    End If

                End If

                ' The zip name is only filled in on the error path. A successful send returns an
                ' empty nombreZipRetorno.
                xElement = xmlDoc.Descendants("NombreFicheroDPRZip").ElementAtOrDefault(0)
                If (Not String.IsNullOrEmpty(xElement.Value)) Then
                    ' Asignamos el nombre del Zip de retorno a la variable nombreZipRetorno
                    nombreZipRetorno = xElement.Value
                End If

            End If

            Return MensajeRetorno
        Catch ex As Exception
            'Si no se puede leer el XML de retorno, el mensaje se genera solo a partir del código de retorno

            If codRetorno = RalvaRia.FirmaEnvio.eCodigoRespuesta.Correcta Then ' El proceso ha terminado exitosamente
                ' Without a readable reply, success gives this short text, and failure appends the
                ' numeric value of the code.
                Return "Formulario correctamente enviado."
            Else
                ' El proceso ha terminado erróneamente
                Return "Error en el envío del formulario." & vbCrLf & "Código retorno: " & CInt(codRetorno)
            End If

        End Try
    End Function

End Class
