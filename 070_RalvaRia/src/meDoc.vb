' Holds the names and code values of the CORPME-eDoc XML format, plus one helper that removes the
' document payload from such a file. Element names, attribute names, registry type codes, legal
' personality codes, identity document type codes and S/N flags live here, so code that builds the
' XML and code that reads it share one spelling. Two encoding names are defined: the one used to
' read eDoc files and a single-byte Latin charset. ObtenerXmlSinDocumentos loads an eDoc file and
' returns its XML text without the Documentos element.
Imports System.Text
Imports System.Xml

Friend Module meDoc

    ''' <summary>
    ''' ObtenerXmlSinDocumentos decodes files with this encoding, so a file saved in another charset
    ''' would have its non-ASCII characters misread.
    ''' </summary>
    Public Const kNombreCodificacioneDoc As String = "UTF-8"
    ''' <summary>
    ''' ISO-8859-1 is a single-byte Latin charset, separate from the UTF-8 used for eDoc files.
    ''' </summary>
    Public Const kNombreCodificacionzAcuseEntrada As String = "ISO-8859-1"

#Region "Constantes XML"

    'Etiquetas xml - Nodos del documento XML en formato CORPME-eDoc


    Public Const kNodoCORPMEeDoc As String = "CORPME-eDoc"
    Public Const kAtributoVersionCORPMEeDoc As String = "Version"
    Public Const kAtributoTipo_Entidad As String = "Tipo_Entidad"
    Public Const kAtributoCodigo_Entidad As String = "Codigo_Entidad"
    Public Const kAtributoId_Tramite As String = "Id_Tramite"
    Public Const kAtributoTipo_Mensaje As String = "Tipo_Mensaje"
    Public Const kAtributoTipo_Registro As String = "Tipo_Registro"
    Public Const kAtributoCodigo_Registro As String = "Codigo_Registro"
    ''' <summary>
    ''' Both are qualified names written with their prefix. xmlns:xsi declares the XML Schema
    ''' instance namespace that the xsi:noNamespaceSchemaLocation attribute depends on.
    ''' </summary>
    Public Const kAtributoxsinoNamespaceSchemaLocation As String = "xsi:noNamespaceSchemaLocation"
    Public Const kAtributoxmlnsxsi As String = "xmlns:xsi"
    Public Const kAtributoCanal As String = "Canal"


    ''' <summary>
    ''' Registry type codes 1 to 3 are kept as strings, ready to write as XML text.
    ''' </summary>
    Public Const kTipo_Registro_Mercantil As String = "1"
    Public Const kTipo_Registro_Propiedad As String = "2"
    Public Const kTipo_Registro_BienesMuebles As String = "3"
    'Datos públicos
    Public Const kNodoId_Tramite As String = "Id_Tramite"
    Public Const kNodoDatos_PRIVADO As String = "Datos_PRIVADO"
    Public Const kNodoEnvio_Tramite As String = "Envio_Tramite"
    Public Const kNodoIdentificacion_Presentante As String = "Identificacion_Presentante"
    Public Const kNodoIdentificacion_PresentantePresentante As String = "Presentante"
    Public Const kNodoDatos_Contacto As String = "Datos_Contacto"
    Public Const kNodoDatos_ContactoDomicilio As String = "Domicilio"
    Public Const kNodoDatos_ContactoCorreo_Electronico As String = "Correo_Electronico"
    Public Const kNodoDatos_ContactoTelefono As String = "Telefono"
    Public Const kNodoDatos_ContactoFax As String = "Fax"
    Public Const kNodoDatos_Facturacion As String = "Datos_Facturacion"
    Public Const kNodoDatos_FacturacionIRPF As String = "IRPF"
    Public Const kNodoDatos_FacturacionIRPFAplicar_IRPF As String = "Aplicar_IRPF"
    Public Const kNodoDatos_FacturacionIRPFPorcentaje_IRPF As String = "Porcentaje_IRPF"
    ''' <summary>
    ''' Same value as kNodoDatos_ContactoDomicilio, as with the two Numero_Documento constants. The
    ''' element name repeats under different parents, so lookups by name alone cannot tell them
    ''' apart.
    ''' </summary>
    Public Const kNodoDatos_FacturacionDomicilio As String = "Domicilio"

    Public Const kNodoDestinatario As String = "Destinatario"
    Public Const kNodoTipo_Personalidad As String = "Tipo_Personalidad"
    Public Const kNodoNombre As String = "Nombre"
    Public Const kNodoApellidos As String = "Apellidos"
    Public Const kNodoIdentificador_Administrativo As String = "Identificador_Administrativo"
    Public Const kNodoIdentificador_AdministrativoNumero_Documento As String = "Numero_Documento"
    Public Const kNodoIdentificador_AdministrativoTipo As String = "Tipo"

    ''' <summary>
    ''' Legal personality codes 1 to 3, stored as text.
    ''' </summary>
    Public Const kTipo_PersonalidadFisica As String = "1"
    Public Const kTipo_PersonalidadJuridicaPublica As String = "2"
    Public Const kTipo_PersonalidadJuridicaPrivada As String = "3"

    ''' <summary>
    ''' Identity document type codes 1 to 5, stored as text.
    ''' </summary>
    Public Const kTipoIdentificador_AdministrativoDNI As String = "1"
    Public Const kTipoIdentificador_AdministrativoCIF As String = "2"
    Public Const kTipoIdentificador_AdministrativoNIF As String = "3"
    Public Const kTipoIdentificador_AdministrativoPasaporte As String = "4"
    Public Const kTipoIdentificador_AdministrativoNIE As String = "5"

    Public Const kNodoForma_Pago_Factura As String = "Forma_Pago_Factura"
    Public Const kAtributoTipo_Forma_Pago As String = "Tipo_Forma_Pago"
    Public Const kNodoUsuario_Abonado_Corpme As String = "Usuario_Abonado_Corpme"

    Public Const kNodoIdentificacion_Documento As String = "Identificacion_Documento"
    Public Const kNodoIdentificacion_DocumentoFechaDocumento As String = "Fecha_Documento"
    Public Const kNodoIdentificacion_DocumentoNumeroDocumento As String = "Numero_Documento"
    Public Const kNodoIdentificacion_DocumentoTipoOperacion As String = "Tipo_Operacion"

    Public Const kValorDomicilioCod_Tipo_ViaCALLE As String = "Calle"
    ''' <summary>
    ''' ES is the ISO 3166-1 alpha-2 country code for Spain.
    ''' </summary>
    Public Const kValorDomicilioPaisESPAÑA As String = "ES"

    Public Const kNodoObjetos As String = "Objetos"
    Public Const kNodoSociedades As String = "Sociedades"
    Public Const kNodoSociedad As String = "Sociedad"
    Public Const KNodoSociedadDenominacion_Social As String = "Denominacion_Social"
    Public Const KNodoSociedadCIF As String = "CIF"
    Public Const kNodoSociedadIUS As String = "IUS"
    Public Const kNodoBienesMuebles As String = "BienesMuebles"
    Public Const kNodoBien_Mueble As String = "Bien_Mueble"
    Public Const kNodoCRU As String = "CRU"
    Public Const kNodoBienesInmuebles As String = "BienesInmuebles"
    Public Const kNodoBien_Inmueble As String = "Bien_Inmueble"
    Public Const kNodoIDUFIR As String = "IDUFIR"

    Public Const kNodoDocumentos As String = "Documentos"
    Public Const kAtributoNumero_Documentos As String = "Numero_Documentos"
    Public Const kNodoDocumento As String = "Documento"
    Public Const kNodoFirma_Electronica As String = "Firma_Electronica"
    Public Const kNodoFicheros As String = "Ficheros"
    Public Const kAtributoNumero_Ficheros As String = "Numero_Ficheros"
    Public Const kNodoFichero As String = "Fichero"

    Public Const kNodoTipo_Formato As String = "Tipo_Formato"
    Public Const kNodoNombreFichero As String = "Nombre_Fichero"
    Public Const kNodoOcupacion_Bytes As String = "Ocupacion_Bytes"
    Public Const kNodoBase64 As String = "Base64"
    Public Const kNodoContenido As String = "Contenido"
    Public Const kNodoFirma As String = "Firma"
    Public Const kNodoTimeStamp As String = "TimeStamp"

    Public Const kNodoFirma_Datos_Mensaje As String = "Firma_Datos_Mensaje"

    ''' <summary>
    ''' Yes and no flags are written as the single letters S and N.
    ''' </summary>
    Public Const kValorSi As String = "S"
    Public Const KValorNo As String = "N"


#End Region

#Region "Constantes RM"
    Public Const kNodoDomicilioCod_Provincia As String = "Cod_Provincia"

#End Region

#Region "Funciones-Utilidades"


    ''' <summary>
    ''' Reads the file through a StreamReader set to UTF-8, so the XML declaration's encoding is not
    ''' used, though a byte order mark can still override UTF-8. The Using block closes the file
    ''' even when Load throws on malformed XML.
    ''' </summary>
    Public Function ObtenerXmlSinDocumentos(FicheroOrigen As String) As String
        Using file As New System.IO.StreamReader(FicheroOrigen, Encoding.GetEncoding(kNombreCodificacioneDoc))
            Dim xml As New XmlDocument()
            xml.Load(file)
            ' The path is relative to the document node, so it matches only a Documentos child of
            ' a root named CORPME-eDoc. With any other root the XML comes back unchanged, and only
            ' the first matching Documentos is removed.
            If xml.SelectSingleNode("CORPME-eDoc/Documentos") IsNot Nothing Then
                ' RemoveChild must be called on the direct parent, so the root is selected again
                ' through kNodoCORPMEeDoc. That constant and the literal path must stay in step.
                xml.SelectSingleNode(kNodoCORPMEeDoc).RemoveChild(xml.SelectSingleNode("CORPME-eDoc/Documentos"))
            End If
            ' Merges any adjacent text nodes into one before the markup is serialized.
            xml.Normalize()
            ' The result includes the XML declaration, if any. The document was loaded without
            ' PreserveWhitespace, so indentation between elements is dropped from the returned
            ' text.
            Return xml.InnerXml
        End Using
    End Function
#End Region
End Module
