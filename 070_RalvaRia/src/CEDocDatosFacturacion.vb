' Holds the parameters of a processing run, the data for an automatic resend, and the billing data
' of an eDoc message. ceDocDatosFacturacion is filled by CargaEnLista. CargaEnLista stores the
' access code and the Datos_Facturacion XML, parses the XML with ObtenerDatos into recipient,
' address and payment fields, and then adds the object to the caller's list. One of the three
' Componer methods later rewrites strXml. ComponerFinal appends fresh payment and IRPF blocks to
' the billing XML of MGeneral.Tramite's input document, the manual-modified variant rebuilds the
' whole block from the fields, and the unmodified variant appends only an IRPF block to its own
' XML. All XML reading and writing goes through Util.XmlTexto, working on plain text.
Imports System.IO

''' <summary>
''' Holds the run's parameters as plain values. Only PathFicheroeDoc has logic: it derives the two
''' read-only path values.
''' </summary>
Friend Class cParametrosEntrada
    Public Sub New()

    End Sub
    Private _CodigoAplicacion As String
    Public Property CodigoAplicacion() As String
        Get
            Return _CodigoAplicacion
        End Get
        Set(ByVal Value As String)
            _CodigoAplicacion = Value
        End Set
    End Property
    Private _VersionAplicacion As String
    Public Property VersionAplicacion() As String
        Get
            Return _VersionAplicacion
        End Get
        Set(ByVal Value As String)
            _VersionAplicacion = Value
        End Set
    End Property
    Private _TipoSolicitud As String
    Public Property TipoSolicitud() As String
        Get
            Return _TipoSolicitud
        End Get
        Set(ByVal Value As String)
            _TipoSolicitud = Value
        End Set
    End Property
    Private _PathFicheroeDoc As String
    Public Property PathFicheroeDoc() As String
        Get
            Return _PathFicheroeDoc
        End Get
        Set(ByVal Value As String)
            ' Setting the path clears and then recomputes PathFicheros and PrefijoNombreFicheros,
            ' so they always match the last path assigned. For example, C:\datos\envio.xml gives
            ' C:\datos and envio. A value for which Util.Formato.ValorNulo returns True leaves
            ' both empty.
            _PathFicheroeDoc = Value
            _PathFicheros = String.Empty
            _PrefijoNombreFicheros = String.Empty
            If Not Util.Formato.ValorNulo(_PathFicheroeDoc) Then
                _PathFicheros = Path.GetDirectoryName(_PathFicheroeDoc)
                _PrefijoNombreFicheros = Path.GetFileNameWithoutExtension(_PathFicheroeDoc)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the PathFicheroeDoc setter writes this field, so it stays Nothing until that setter has
    ''' run at least once.
    ''' </summary>
    Private _PathFicheros As String
    Public ReadOnly Property PathFicheros() As String
        Get
            Return Me._PathFicheros
        End Get
    End Property
    Private _PrefijoNombreFicheros As String
    Public ReadOnly Property PrefijoNombreFicheros() As String
        Get
            Return Me._PrefijoNombreFicheros
        End Get
    End Property
    Private _DobleCertificado As Boolean
    Public Property DobleCertificado() As Boolean
        Get
            Return _DobleCertificado
        End Get
        Set(ByVal Value As Boolean)
            _DobleCertificado = Value
        End Set
    End Property
    ' Variable para ejecución en proveedores
    Private _permitirdatosfacturacionmanual As Boolean = False
    Public Property PermitirDatosFacturacionManual() As Boolean
        Get
            Return _permitirdatosfacturacionmanual
        End Get
        Set(ByVal Value As Boolean)
            _permitirdatosfacturacionmanual = Value
        End Set
    End Property
End Class
' ----------------------------------------------------------------
' Parámetros para el reenvio automático
' ----------------------------------------------------------------
Friend Class cParametrosReenvio
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Plain value holder. No member of this class validates or derives anything.
    ''' </summary>
    Private _codaccesonif As String
    Public Property CodAccesoNIF() As String
        Get
            Return _codaccesonif
        End Get
        Set(ByVal Value As String)
            _codaccesonif = Value
        End Set
    End Property
    Private _presentantenombreconfirmado As String

    Public Property PresentanteNombreConfirmado() As String
        Get
            Return _presentantenombreconfirmado
        End Get
        Set(ByVal Value As String)
            _presentantenombreconfirmado = Value
        End Set
    End Property
    Private _presentanteapellidosconfirmados As String

    Public Property PresentanteApellidosConfirmados() As String
        Get
            Return _presentanteapellidosconfirmados
        End Get
        Set(ByVal Value As String)
            _presentanteapellidosconfirmados = Value
        End Set
    End Property
    Private _presentantecorreoelectronicoconfirmado As String

    Public Property PresentanteCorreoElectronicoConfirmado() As String
        Get
            Return _presentantecorreoelectronicoconfirmado
        End Get
        Set(ByVal Value As String)
            _presentantecorreoelectronicoconfirmado = Value
        End Set
    End Property

End Class
' ---------------------------------------------------------------
' Datos de facturacion a enviar en el mensaje
' ---------------------------------------------------------------
Friend Class ceDocDatosFacturacion

    ''' <summary>
    ''' Inicializa sets every string field to String.Empty. Fields whose XML node is absent
    ''' therefore read as empty rather than Nothing, including the two read-only ones that only
    ''' ObtenerDatos assigns.
    ''' </summary>
    Public Sub New()
        Inicializa()
    End Sub
    Private _COD_ACCESONIF As String
    Public Property COD_ACCESONIF() As String
        Get
            Return _COD_ACCESONIF
        End Get
        Set(ByVal Value As String)
            _COD_ACCESONIF = Value
        End Set
    End Property
    ''' <summary>
    ''' Raw Datos_Facturacion XML. It is the input for ObtenerDatos and, once a Componer method has
    ''' run, holds that method's rebuilt output.
    ''' </summary>
    Private _strXml As String
    Public Property strXml() As String
        Get
            Return _strXml
        End Get
        Set(ByVal Value As String)
            _strXml = Value
        End Set
    End Property
    Private _CIFSociedad As String
    Public Property CIFSociedad() As String
        Get
            Return _CIFSociedad
        End Get
        Set(ByVal Value As String)
            _CIFSociedad = Value
        End Set
    End Property

    Private _Descripcion As String
    Public Property Descripcion() As String
        Get
            Return _Descripcion
        End Get
        Set(ByVal Value As String)
            _Descripcion = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only from outside. ObtenerDatos fills it from the Tipo_Forma_Pago attribute, and the
    ''' Componer methods write it back as that same attribute.
    ''' </summary>
    Private _Tipo_Forma_Pago As String
    Public ReadOnly Property Tipo_Forma_Pago() As String
        Get
            Return _Tipo_Forma_Pago
        End Get

    End Property
    Private _Usuario_Abonado_Renterix As String
    Public ReadOnly Property Usuario_Abonado_Renterix() As String
        Get
            Return _Usuario_Abonado_Renterix
        End Get

    End Property

    Private _destinatarionombre As String
    Public Property DestinatarioNombre() As String
        Get
            Return _destinatarionombre
        End Get
        Set(ByVal Value As String)
            _destinatarionombre = Value
        End Set
    End Property
    Private _destinatarioapellidos As String

    Public Property DestinatarioApellidos() As String
        Get
            Return _destinatarioapellidos
        End Get
        Set(ByVal Value As String)
            _destinatarioapellidos = Value
        End Set
    End Property
    Private _destinatariotipopersonalidad As String

    Public Property DestinatarioTipoPersonalidad() As String
        Get
            Return _destinatariotipopersonalidad
        End Get
        Set(ByVal Value As String)
            _destinatariotipopersonalidad = Value
        End Set
    End Property
    Private _destinatariotipodocumento As String
    Public Property DestinatarioTipoDocumento() As String
        Get
            Return _destinatariotipodocumento
        End Get
        Set(ByVal Value As String)
            _destinatariotipodocumento = Value
        End Set
    End Property
    Private _domiciliodireccion As String
    Public Property DomicilioDireccion() As String
        Get
            Return _domiciliodireccion
        End Get
        Set(ByVal Value As String)
            _domiciliodireccion = Value
        End Set
    End Property
    Private _domiciliocodigoprovincia As String

    Public Property DomicilioCodigoProvincia() As String
        Get
            Return _domiciliocodigoprovincia
        End Get
        Set(ByVal Value As String)
            _domiciliocodigoprovincia = Value
        End Set
    End Property
    Private _domiciliocodigopostal As String

    Public Property DomicilioCodigoPostal() As String
        Get
            Return _domiciliocodigopostal
        End Get
        Set(ByVal Value As String)
            _domiciliocodigopostal = Value
        End Set
    End Property
    Private _domiciliomunicipio As String
    Public Property DomicilioMunicipio() As String
        Get
            Return _domiciliomunicipio
        End Get
        Set(ByVal Value As String)
            _domiciliomunicipio = Value
        End Set
    End Property


    ' -------------------------------------------------------------------------
    Private Sub Inicializa()
        _COD_ACCESONIF = String.Empty
        _strXml = String.Empty
        _CIFSociedad = String.Empty
        _Descripcion = String.Empty
        _Tipo_Forma_Pago = String.Empty
        _Usuario_Abonado_Renterix = String.Empty
        _destinatariotipopersonalidad = String.Empty
        _destinatarionombre = String.Empty
        _destinatarioapellidos = String.Empty
        _destinatariotipodocumento = String.Empty
        _domiciliocodigoprovincia = String.Empty
        _domiciliocodigopostal = String.Empty
        _domiciliomunicipio = String.Empty
        _domiciliodireccion = String.Empty
    End Sub
    ''' <summary>
    ''' Parses _strXml into the fields. Destinatario, its Identificador_Administrativo,
    ''' Numero_Documento and Forma_Pago_Factura are required, and a missing one raises an exception
    ''' with a localized message naming its path. The other nodes are optional, and a field keeps
    ''' its earlier value when its node is absent. Returns True whenever it does not throw.
    ''' </summary>
    Private Function ObtenerDatos() As Boolean
        Dim bRdo As Boolean
        Dim tXml As New Util.XmlTexto
        Dim strXmlDestNosoc As String = String.Empty
        Dim strXmlDestSoc As String = String.Empty
        Dim strXmlForPag As String = String.Empty
        Dim strTmp As String = String.Empty
        Dim strXmlDomicilio As String = String.Empty
        Dim strDato As String = String.Empty
        Dim strUsuarioAbonado As String = String.Empty
        ' Destinatario, Domicilio and Forma_Pago_Factura are looked up in this whole billing XML.
        ' The recipient's child nodes are then read from the extracted Destinatario text.
        Dim lXml As String = Me._strXml
        Dim lNodoXML As String = ""
        Dim strAtributosForPag As String = ""
        Dim CadNombreCompleto As String = String.Empty
        ' These locals share names with properties but are separate variables. They are kept so
        ' Descripcion can be built at the end.
        Dim DestinatarioNombre As String = String.Empty
        Dim DestinatarioApellido As String = String.Empty
        Dim DestinatarioNombreCompleto As String = String.Empty

        bRdo = False
        '8 de noviembre de 2016 id-0174 Nueva UI v2.6
        'Incluimos el bloque del destinatario, que antes no existía

        If Not tXml.LeeNodo(lXml, "Destinatario", strXmlDestNosoc, True) Then
            Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario", Nothing, Nothing))
        End If
        'Tipo personalidad
        If tXml.LeeNodo(strXmlDestNosoc, "Tipo_Personalidad", lNodoXML, False) Then
            _destinatariotipopersonalidad = lNodoXML
        End If
        'Nombre
        If tXml.LeeNodo(strXmlDestNosoc, "Nombre", DestinatarioNombre, False) Then
            _destinatarionombre = DestinatarioNombre
        End If
        If tXml.LeeNodo(strXmlDestNosoc, "Apellidos", DestinatarioApellido, False) Then
            _destinatarioapellidos = DestinatarioApellido
        End If

        'Id administrativo
        If Not tXml.LeeNodo(strXmlDestNosoc, "Identificador_Administrativo", strXmlDestSoc, False) Then
            Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Identificador_Administrativo", Nothing, Nothing))
        End If
        ' CIF/DNI 
        If Not tXml.LeeNodo(strXmlDestSoc, "Numero_Documento", strDato, False) Then
            Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Destinatario/Identificador_Administrativo/Numero_Documento", Nothing, Nothing))
        End If
        ' The document number becomes CIFSociedad and is also appended to Descripcion further
        ' down.
        _CIFSociedad = strDato
        'Tipo documento
        If tXml.LeeNodo(strXmlDestSoc, "Tipo", lNodoXML, False) Then
            _destinatariotipodocumento = lNodoXML
        End If

        ' Domicilio
        If tXml.LeeNodo(lXml, "Domicilio", strXmlDomicilio, True) Then
            'Codigo postal
            If tXml.LeeNodo(strXmlDomicilio, "Codigo_Postal", lNodoXML, False) Then
                _domiciliocodigopostal = lNodoXML
                ' A four-character postal code gets a leading zero: 8001 becomes 08001. Other
                ' lengths pass through unchanged.
                If _domiciliocodigopostal.Length = 4 Then
                    _domiciliocodigopostal = "0" & _domiciliocodigopostal
                End If
            End If

            'Municipio
            If tXml.LeeNodo(strXmlDomicilio, "Des_Municipio", lNodoXML, False) Then
                _domiciliomunicipio = lNodoXML
            End If

            'Nombre vía
            If tXml.LeeNodo(strXmlDomicilio, "Nombre_Via", lNodoXML, False) Then
                _domiciliodireccion = lNodoXML.Trim
            End If
        End If


        '22 de noviembre de 2016 id-0174 Facturación. Nuevas secciones forma_pago_factura y usuario_abonado_renterix
        If Not tXml.LeeNodo(lXml, "Forma_Pago_Factura", strXmlForPag, True, strAtributosForPag) Then
            Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_Facturacion/Forma_Pago_Factura", Nothing, Nothing))
        End If
        tXml.LeeAtributo(strAtributosForPag, "Tipo_Forma_Pago", strTmp)
        _Tipo_Forma_Pago = strTmp


        'Usuario_Abonado_Renterix
        tXml.LeeNodo(strXmlForPag, "Usuario_Abonado_Renterix", strUsuarioAbonado, False)
        _Usuario_Abonado_Renterix = strUsuarioAbonado
        ' Descripcion is the name, an optional surname and the document number. For example,
        ' Nombre, Apellidos and X1 give "Nombre Apellidos. X1", and without a surname the result
        ' is "Nombre. X1".
        CadNombreCompleto = DestinatarioNombre
        If Not Util.Formato.ValorNulo(DestinatarioApellido) Then
            CadNombreCompleto += " " & DestinatarioApellido
        End If
        DestinatarioNombreCompleto = CadNombreCompleto
        DestinatarioNombreCompleto = DestinatarioNombreCompleto + ". " + strDato
        'set the full label for the client
        _Descripcion = DestinatarioNombreCompleto


        bRdo = True
        Return bRdo
    End Function
    ''' <summary>
    ''' Stores the access code and XML, parses them, and only on success adds this same instance to
    ''' Lista. Any exception, including a missing required node or a null Lista, becomes CadError
    ''' and a False result. Fields assigned before the failure stay set.
    ''' </summary>
    Public Function CargaEnLista(ByVal Lista As List(Of ceDocDatosFacturacion), _
        ByVal pCOD_ACCESONIF As String, ByVal pstrXml As String, ByRef CadError As String) As Boolean
        Dim bRdo As Boolean
        Try
            CadError = String.Empty
            Me._COD_ACCESONIF = pCOD_ACCESONIF
            Me._strXml = pstrXml
            ObtenerDatos()
            'Añadimos el objeto a la lista
            Lista.Add(Me)
            bRdo = True
        Catch ex As Exception
            CadError = ex.Message
            bRdo = False
        End Try
        Return bRdo
    End Function

    ''' <summary>
    ''' Works on the billing XML of MGeneral.Tramite.eDocEntrada rather than this instance's own
    ''' _strXml, and stores the rebuilt text in _strXml.
    ''' </summary>
    Public Sub ComponerFinal()
        Dim tXml As New Util.XmlTexto
        Dim strXml As String = String.Empty
        Dim xmlorigen As String = MGeneral.Tramite.eDocEntrada.Datos_Facturacion.strXml


        ' Forma de pago factura
        tXml.LeeNodo(xmlorigen, "Forma_Pago_Factura", strXml, True)
        ' Sólo lo cargo para recuperar el IRPF
        tXml.LeeNodo(xmlorigen, "IRPF", strXml, True)
        ' Contenido is set before any Escribe call, so the new nodes are written onto the source
        ' text instead of into an empty buffer.
        tXml.Contenido = xmlorigen
        ' Opening the tag with False, then calling EscribeAtributo and EscribeFinNombreNodo, puts
        ' the optional attribute inside the tag. The attribute is skipped when Tipo_Forma_Pago is
        ' empty.
        tXml.EscribeInicioNodo("Forma_Pago_Factura", False)
        If Not Util.Formato.ValorNulo(Me._Tipo_Forma_Pago) Then tXml.EscribeAtributo("Tipo_Forma_Pago", Me._Tipo_Forma_Pago, False)
        tXml.EscribeFinNombreNodo()
        tXml.EscribeNodo("Usuario_Abonado_Renterix", Me._Usuario_Abonado_Renterix, True)
        tXml.EscribeFinNodo("Forma_Pago_Factura")

        ' IRPF
        ' --------
        ' Modificación IRPF 2017 03/10/2017
        tXml.EscribeInicioNodo("IRPF", True)
        ' The IRPF flag comes from MGeneral.Tramite.SolicitaRetencion, not from the source XML.
        tXml.EscribeNodo("Aplicar_IRPF", MGeneral.Tramite.SolicitaRetencion, True)
        tXml.EscribeFinNodo("IRPF")
        Me._strXml = tXml.Contenido
    End Sub

    ''' <summary>
    ''' Builds the whole billing block from the fields alone and discards any earlier _strXml. Every
    ''' field must therefore hold its final value before the call, including the province code,
    ''' which ObtenerDatos never sets.
    ''' </summary>
    Public Sub ComponerFinalFacturacionManualModificada()
        Dim tXml As New Util.XmlTexto

        'Destinatario del documento
        '-----------------------------------------
        tXml.EscribeInicioNodo("Destinatario", True)
        tXml.EscribeNodo("Tipo_Personalidad", _destinatariotipopersonalidad, True)
        tXml.EscribeNodo("Nombre", _destinatarionombre, True)
        tXml.EscribeNodo("Apellidos", _destinatarioapellidos, True)
        tXml.EscribeInicioNodo("Identificador_Administrativo", True)
        tXml.EscribeNodo("Tipo", _destinatariotipodocumento, True)
        tXml.EscribeNodo("Numero_Documento", _CIFSociedad, True)
        tXml.EscribeFinNodo("Identificador_Administrativo")
        tXml.EscribeFinNodo("Destinatario")

        'Domicilio de la sociedad
        '-----------------------------------------
        tXml.EscribeInicioNodo("Domicilio", True)
        ' The country is always written as ES, and Cod_Tipo_Via is always written as an empty
        ' string.
        tXml.EscribeNodo("Pais", "ES", True)
        tXml.EscribeNodo("Cod_Provincia", Me._domiciliocodigoprovincia, True)
        tXml.EscribeNodo("Des_Municipio", Me._domiciliomunicipio, True)
        tXml.EscribeNodo("Cod_Tipo_Via", "", True)
        tXml.EscribeNodo("Nombre_Via", Me._domiciliodireccion, True)
        tXml.EscribeNodo("Codigo_Postal", Me._domiciliocodigopostal, True)
        tXml.EscribeFinNodo("Domicilio")

        '13 de noviembre de 2016 id-0174 Facturación: forma de pago. Nuevo bloque de factura
        ' Forma de pago factura
        tXml.EscribeInicioNodo("Forma_Pago_Factura", False)
        If Not Util.Formato.ValorNulo(Me._Tipo_Forma_Pago) Then tXml.EscribeAtributo("Tipo_Forma_Pago", Me._Tipo_Forma_Pago, False)
        tXml.EscribeFinNombreNodo()
        tXml.EscribeNodo("Usuario_Abonado_Renterix", Me._Usuario_Abonado_Renterix, True)
        tXml.EscribeFinNodo("Forma_Pago_Factura")

        ' IRPF
        ' --------
        tXml.EscribeInicioNodo("IRPF", True)
        tXml.EscribeNodo("Aplicar_IRPF", MGeneral.Tramite.SolicitaRetencion, True)
        tXml.EscribeFinNodo("IRPF")
        Me._strXml = tXml.Contenido
    End Sub

    ''' <summary>
    ''' Keeps this instance's own XML as it is and only writes a fresh IRPF block onto it. The flag
    ''' comes from MGeneral.Tramite.SolicitaRetencion.
    ''' </summary>
    Public Sub ComponerFinalFacturacionManualNoModificada()
        Dim tXml As New Util.XmlTexto
        Dim strXml As String = String.Empty
        Dim xmlorigen As String = _strXml


        ' Sólo lo cargo para recuperar el IRPF
        tXml.LeeNodo(xmlorigen, "IRPF", strXml, True)
        tXml.Contenido = xmlorigen

        ' IRPF
        ' --------
        tXml.EscribeInicioNodo("IRPF", True)
        tXml.EscribeNodo("Aplicar_IRPF", MGeneral.Tramite.SolicitaRetencion, True)
        tXml.EscribeFinNodo("IRPF")
        Me._strXml = tXml.Contenido
    End Sub

    ''' <summary>
    ''' Returns a rate string with a comma as decimal separator. A company province equal to
    ''' kCodigoProvinciaNavarra is checked first and gives 15,0. Otherwise the Ceuta or Melilla
    ''' registry codes give 7,5, and every other registry, including the three listed, gives 15,0.
    ''' </summary>
    Private Function ObtenerPorcentajeIRPF() As String
        Select Case MGeneral.Tramite.eDocEntrada.Datos_Facturacion.CodigoProvinciaSociedad
            Case kCodigoProvinciaNavarra
                Return "15,0"
            Case Else
                Select Case MGeneral.Tramite.eDocEntrada.Codigo_Registro
                    Case kCodigoRegistroCeuta, kCodigoRegistroMelilla
                        Return "7,5"
                    Case kCodigoRegistroAlaba, kCodigoRegistroBizkaia, kCodigoRegistroGipuzcoa
                        Return "15,0"
                    Case Else
                        Return "15,0"
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Registry codes compared against Codigo_Registro in ObtenerPorcentajeIRPF.
    ''' </summary>
    Private Const kCodigoRegistroCeuta As String = "51001"
    Private Const kCodigoRegistroMelilla As String = "52001"
    Private Const kCodigoRegistroAlaba As String = "01005"
    Private Const kCodigoRegistroBizkaia As String = "48001"
    Private Const kCodigoRegistroGipuzcoa As String = "20014"
    Private Const kCodigoProvinciaNavarra As Integer = 31
End Class
