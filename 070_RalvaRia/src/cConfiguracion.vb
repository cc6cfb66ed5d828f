''' <summary>
''' Loads the application's settings from a single XML document and exposes them as read-only values
''' and four section objects. CargaConfiguracion is the entry point. It calls CargarXml, which loads
''' kNombreFicheroConfiguracionDesarrollo from beside the assembly when that file exists (turning on
''' development mode) or else an embedded resource. It then fills each section and scalar through
''' ObtenerValorNodoXml, which reads text under /Configuracion that is converted implicitly to each
''' field's type. A missing or empty required node, or a value that fails conversion, makes the load
''' return False with the message in caderror.
''' </summary>
Friend Class cConfiguracion
    'Propiedades Públicas
    Public Property EnDesarrollo() As Boolean
        Get
            Return _EnDesarrollo
        End Get
        Set(ByVal value As Boolean)
            ' Whatever is set here is overwritten by the next CargaConfiguracion, because
            ' CargarXml first resets the flag to False and sets it True only when the development
            ' file exists.
            _EnDesarrollo = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until CargaConfiguracion has run; each load builds a new object, so a reference kept
    ''' from an earlier load still shows the old values.
    ''' </summary>
    Public ReadOnly Property eFirma() As cConfiguracioneFirma
        Get
            Return _eFirma
        End Get
    End Property


    ''' <summary>
    ''' Once CargaConfiguracion gets past CargarXml this object exists, and outside development mode
    ''' its five strings are all empty, never Nothing.
    ''' </summary>
    Public ReadOnly Property Desarrollo() As cConfiguracionDesarrollo
        Get
            Return _Desarrollo
        End Get
    End Property

    Public ReadOnly Property Servicio() As cConfiguracionServicio
        Get
            Return _Servicio
        End Get
    End Property


    Public ReadOnly Property eDocCabecera() As cConfiguracioneDocCabecera
        Get
            Return _eDocCabecera
        End Get
    End Property


    Public ReadOnly Property MostrarProgreso() As Boolean
        Get
            Return _MostrarProgreso
        End Get
    End Property

    ''' <summary>
    ''' Backed by _RatioFicherosaEdoc, whose spelling differs from the property name.
    ''' </summary>
    Public ReadOnly Property RatioFicheosAeDoc() As Single
        Get
            Return _RatioFicherosaEdoc
        End Get
    End Property

    Public ReadOnly Property RatioeDocAZip() As Single
        Get
            Return _RatioeDocAZip
        End Get
    End Property

    ''' <summary>
    ''' Converted from node text with the VB Boolean conversion; a text that doesn't convert fails
    ''' the whole load.
    ''' </summary>
    Public ReadOnly Property GenerareDocCancelable() As Boolean
        Get
            Return _GenerareDocCancelable
        End Get
    End Property

    Public ReadOnly Property GenerarZipCancelable() As Boolean
        Get
            Return _GenerarZipCancelable
        End Get
    End Property

    Public ReadOnly Property EnviarTramiteCancelable() As Boolean
        Get
            Return _EnviarTramiteCancelable
        End Get
    End Property

    ''' <summary>
    ''' Converted from node text to Integer, like the three Peso values below.
    ''' </summary>
    Public ReadOnly Property SegundosTramiteCancelable() As Integer
        Get
            Return _SegundosTramiteCancelable
        End Get
    End Property

    Public ReadOnly Property PesoGenerareDoc() As Integer
        Get
            Return _PesoGenerareDoc
        End Get
    End Property
    Public ReadOnly Property PesoGenerarZip() As Integer
        Get
            Return _PesoGenerarZip
        End Get
    End Property
    Public ReadOnly Property PesoEnviarTramite() As Integer
        Get
            Return _PesoEnviarTramite
        End Get
    End Property

    'Propiedades Privadas
    Private _xml_Document As New System.Xml.XmlDocument
    ''' <summary>
    ''' Set only when the configuration is read from the assembly resource; it stays Nothing in
    ''' development mode.
    ''' </summary>
    Private _xml_ruta As String

    ''' <summary>
    ''' True only when the development file was found by the last CargarXml;
    ''' CargaConfiguracioneDesarrollo reads it to decide whether to look at overrides.
    ''' </summary>
    Private _EnDesarrollo As Boolean

    Private _MostrarProgreso As Boolean

    Private _RatioFicherosaEdoc As Single
    Private _RatioeDocAZip As Single

    Private _GenerareDocCancelable As Boolean
    Private _GenerarZipCancelable As Boolean
    Private _EnviarTramiteCancelable As Boolean
    Private _SegundosTramiteCancelable As Integer

    Private _PesoGenerareDoc As Integer
    Private _PesoGenerarZip As Integer
    Private _PesoEnviarTramite As Integer

    ''' <summary>
    ''' The four section objects are replaced with new instances on every load.
    ''' </summary>
    Private _eFirma As cConfiguracioneFirma
    Private _Desarrollo As cConfiguracionDesarrollo
    Private _Servicio As cConfiguracionServicio
    Private _eDocCabecera As cConfiguracioneDocCabecera

    Private Sub CargarXml()
        _EnDesarrollo = False
        Dim xml_stream As System.IO.Stream
        Dim _dir As String
        ' The development file is looked for in the folder of the executing assembly, not in the
        ' current working directory.
        _dir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        _dir = System.IO.Path.Combine(_dir, kNombreFicheroConfiguracionDesarrollo)
        If System.IO.File.Exists(_dir) Then
            ' The whole configuration then comes from this one file, so it must carry every
            ' required node, not only the Desarrollo overrides.
            _xml_Document.Load(_dir)
            _EnDesarrollo = True
        Else
            ' The resource name is the assembly name joined to the constant, which starts with the
            ' dot. An assembly named RalvaRia gives RalvaRia.xConfiguracionApp.xml.
            _xml_ruta = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & kNombreFicheroConfiguracionEnElEnsamblado
            If _xml_ruta Is Nothing Or _xml_ruta = String.Empty Then Return
            ' GetManifestResourceStream gives Nothing when no resource has that name.
            xml_stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(_xml_ruta)
            Try
                _xml_Document.Load(xml_stream)
            Finally
                ' Runs whether Load succeeds or throws; an exception from Load still leaves
                ' CargarXml and is reported by CargaConfiguracion.
                If xml_stream IsNot Nothing Then xml_stream.Dispose()
            End Try
        End If
    End Sub

    Public Function CargaConfiguracion(ByRef caderror As String) As Boolean
        Try
            ' Must come first: every reader below queries _xml_Document, and
            ' CargaConfiguracioneDesarrollo needs the _EnDesarrollo flag set here.
            CargarXml()

            ' Its own Try discards errors, so a bad override never stops the load.
            CargaConfiguracioneDesarrollo()
            CargaConfiguracioneFirma()
            CargaConfiguracionServicio()
            CargaConfiguracioneDocCabecera()

            ' Each String result is converted implicitly to the field's type; a text that doesn't
            ' convert throws into the Catch just like a missing node. Fields assigned before a
            ' failure keep their new values.
            _MostrarProgreso = ObtenerValorNodoXml(kPathNodoMostrarProgreso)

            _RatioFicherosaEdoc = ObtenerValorNodoXml(kPathNodoRatioFicheroseDoc)
            _RatioeDocAZip = ObtenerValorNodoXml(kPathNodoRatioeDocAZip)

            _GenerareDocCancelable = ObtenerValorNodoXml(kPathNodoGenerareDocCancelable)
            _GenerarZipCancelable = ObtenerValorNodoXml(kPathNodoGenerarZipCancelable)
            _EnviarTramiteCancelable = ObtenerValorNodoXml(kPathNodoEnviarTramiteCancelable)
            _SegundosTramiteCancelable = ObtenerValorNodoXml(kPathNodoSegundosTramiteCancelable)

            _PesoGenerareDoc = ObtenerValorNodoXml(kPathNodoPesoGenerareDoc)
            _PesoGenerarZip = ObtenerValorNodoXml(kPathNodoPesoGenerarZip)
            _PesoEnviarTramite = ObtenerValorNodoXml(kPathNodoPesoEnviarTramite)

            Return True
        Catch ex As Exception
            ' caderror is written only on failure; on success it keeps whatever the caller passed
            ' in.
            caderror = ex.Message
            Return False
        End Try
    End Function

    Private Sub CargaConfiguracioneFirma()
        _eFirma = New cConfiguracioneFirma

        ' Every eFirma node is required; the first missing or empty one throws and leaves _eFirma
        ' partly filled.
        _eFirma.ConfiguracionLDAP = ObtenerValorNodoXml(kPathNodoeFirmaConfiguracionLDAP)
        _eFirma.HostTimeStamp = ObtenerValorNodoXml(kPathNodoeFirmaHostTimeStamp)
        _eFirma.PortTimeStamp = ObtenerValorNodoXml(kPathNodoeFirmaPortTimeStamp)
        _eFirma.AlgoritmoFirma = ObtenerValorNodoXml(kPathNodoeFirmaAlgoritmoFirma)
        _eFirma.NivelTrazaLog = ObtenerValorNodoXml(kPathNodoeFirmaNivelTrazaLog)
        _eFirma.NombreFicheroLog = ObtenerValorNodoXml(kPathNodoeFirmaNombreFicheroLog)
        _eFirma.BytesFicheroGranTamanio = ObtenerValorNodoXml(kPathNodoeFirmaBytesFicheroGranTamanio)
        _eFirma.SelladoTiempoConCorpmeeFirma = ObtenerValorNodoXml(kPathNodoeFirmaSelladoTiempoConCorpmeeFirma)
        _eFirma.FlagSignerCreate = ObtenerValorNodoXml(kPathNodoeFirmaFlagSignerCreate)
    End Sub
    Private Sub CargaConfiguracionServicio()

        _Servicio = New cConfiguracionServicio

        _Servicio.UrlBase = ObtenerValorNodoXml(kPathNodoServicioUrlBase)
        ' Removes one trailing slash only: "srv/ws/" becomes "srv/ws", while "srv/ws//" becomes
        ' "srv/ws/". UrlBase is required, so it is never empty at this point.
        If _Servicio.UrlBase.EndsWith("/") Then
            _Servicio.UrlBase = _Servicio.UrlBase.Substring(0, _Servicio.UrlBase.Length - 1)
        End If
        _Servicio.BytesBufferEnvio = ObtenerValorNodoXml(kPathNodoServicioBytesBufferEnvio)
        _Servicio.MiliSegundosTimeOutTotal = ObtenerValorNodoXml(kPathNodoServicioMiliSegundosTimeOutTotal)
        _Servicio.MiliSegundosTimeOutMultipartTotal = ObtenerValorNodoXml(kPathNodoServicioMiliSegundosTimeOutMultipartTotal)
        _Servicio.MiliSegundosTimeOutMultipart = ObtenerValorNodoXml(kPathNodoServicioMiliSegundosTimeOutMultipart)
        _Servicio.MiliSegundosTimeOutMultipartResponse = ObtenerValorNodoXml(kPathNodoServicioMiliSegundosTimeOutMultipartResponse)
        _Servicio.Encoding = ObtenerValorNodoXml(kPathNodoServicioEncoding)
        _Servicio.MegaBytesMaximosEnvio = ObtenerValorNodoXml(kPathNodoServicioMegaBytesMaximoEnvio)
        _Servicio.RatioSegundosMegaByteEsperaRespuesta = ObtenerValorNodoXml(kPathNodoServicioRatioSegundosMegaByteEsperaRespuesta)
        _Servicio.SegundosMinimosEsperaRespuesta = ObtenerValorNodoXml(kPathNodoServicioSegundosMinimosEsperaRespuesta)
        _Servicio.UrlXmlReenvio = ObtenerValorNodoXml(kPathNodoServicioUrlXmlReenvio)
        _Servicio.UrlReportarErrores = ObtenerValorNodoXml(kPathNodoServicioUrlReportarErrores)
    End Sub
    Private Sub CargaConfiguracioneDocCabecera()
        ' All five header values are required, so after a successful load none of them keeps the
        ' String.Empty default.
        _eDocCabecera = New cConfiguracioneDocCabecera
        _eDocCabecera.Version = ObtenerValorNodoXml(kPathNodoeDocCabeceraVersion)
        _eDocCabecera.Tipo_Entidad = ObtenerValorNodoXml(kPathNodoeDocCabeceraTipo_Entidad)
        _eDocCabecera.Tipo_Mensaje = ObtenerValorNodoXml(kPathNodoeDocCabeceraTipo_Mensaje)
        _eDocCabecera.Tipo_Registro = ObtenerValorNodoXml(kPathNodoeDocCabeceraTipo_Registro)
        _eDocCabecera.Canal = ObtenerValorNodoXml(kPathNodoeDocCabeceraCanal)
    End Sub
    Private Sub CargaConfiguracioneDesarrollo()
        Try

            ' Any exception in this method is discarded, leaving whichever overrides were already
            ' set in place.
            _Desarrollo = New cConfiguracionDesarrollo
            ' Reset before the mode check so that, outside development, every override reads as an
            ' empty string rather than Nothing.
            _Desarrollo.ForzarCodigoRegistro = String.Empty
            _Desarrollo.ForzarUrlBase = String.Empty
            _Desarrollo.ForzarLDAP_Host = String.Empty
            _Desarrollo.ForzarUrlXmlReenvio = String.Empty
            _Desarrollo.ForzarUrlReportarErrores = String.Empty
            If Not _EnDesarrollo Then Return

            Dim _valor As String
            ' False makes the node optional: a missing or empty node returns String.Empty instead
            ' of throwing, and a value that Util.Formato.ValorNulo flags keeps the empty default.
            _valor = ObtenerValorNodoXml(kPathNodoDesarrolloForzarCodigoRegistro, False)
            If Not Util.Formato.ValorNulo(_valor) Then _Desarrollo.ForzarCodigoRegistro = _valor

            _valor = ObtenerValorNodoXml(kPathNodoDesarrolloForzarUrlBase, False)
            If Not Util.Formato.ValorNulo(_valor) Then _Desarrollo.ForzarUrlBase = _valor

            _valor = ObtenerValorNodoXml(kPathNodoDesarrolloForzarLDAPHost, False)
            If Not Util.Formato.ValorNulo(_valor) Then _Desarrollo.ForzarLDAP_Host = _valor

            _valor = ObtenerValorNodoXml(kPathNodoDesarrolloForzarUrlXmlReenvio, False)
            If Not Util.Formato.ValorNulo(_valor) Then _Desarrollo.ForzarUrlXmlReenvio = _valor

            _valor = ObtenerValorNodoXml(kPathNodoDesarrolloForzarUrlReportarErrores, False)
            If Not Util.Formato.ValorNulo(_valor) Then _Desarrollo.ForzarUrlReportarErrores = _valor
        Catch ex As Exception

        End Try
    End Sub
    Private Function ObtenerValorNodoXml(PathNodo As String, Optional NodoObligatorio As Boolean = True) As String
        Try
            Dim _valor As String
            _valor = String.Empty
            ' Relative paths are anchored under the root: "Servicio/UrlBase" becomes
            ' "/Servicio/UrlBase" and then "/Configuracion/Servicio/UrlBase". The class constants
            ' already start with "/Configuracion" and pass through unchanged.
            If Not PathNodo.StartsWith("/") Then PathNodo = "/" & PathNodo
            If Not PathNodo.StartsWith("/Configuracion") Then PathNodo = "/Configuracion" & PathNodo

            ' SelectSingleNode returns the first node matching the XPath, or Nothing when none
            ' does.
            Dim node As System.Xml.XmlNode = _xml_Document.SelectSingleNode(PathNodo)
            If node IsNot Nothing Then
                ' A plain value is read as text, so an escaped character such as &amp; in a URL
                ' comes back unescaped. A node with child elements (ConfiguracionLDAP) keeps its
                ' markup.
                _valor = If(node.SelectSingleNode("*") Is Nothing, node.InnerText, node.InnerXml)
            End If
            ' An empty value counts as missing. For a required node this bare Exception is caught
            ' just below and replaced by one that names the path; whitespace-only text is not
            ' empty and is returned as it is.
            If _valor = String.Empty Then If NodoObligatorio Then Throw New Exception()
            Return _valor
        Catch ex As Exception
            ' Every failure in the Try ends here, an invalid XPath included: required nodes
            ' rethrow with the path in the message, optional ones return String.Empty.
            If NodoObligatorio Then
                Throw New Exception("No existe el nodo de configuración " & PathNodo)
            Else
                Return String.Empty
            End If

        End Try

    End Function

    ''' <summary>
    ''' Holds the eFirma section; the Integer, Long and Boolean properties receive node text
    ''' converted on assignment.
    ''' </summary>
    Friend Class cConfiguracioneFirma
        Public Property ConfiguracionLDAP() As String
        Public Property HostTimeStamp() As String
        Public Property PortTimeStamp() As Integer
        Public Property AlgoritmoFirma() As String
        Public Property NivelTrazaLog() As Integer
        Public Property NombreFicheroLog() As String
        Public Property BytesFicheroGranTamanio() As Long
        Public Property SelladoTiempoConCorpmeeFirma() As Boolean
        Public Property FlagSignerCreate() As Integer
    End Class

    ''' <summary>
    ''' Development overrides, where an empty string means no override is in force.
    ''' </summary>
    Friend Class cConfiguracionDesarrollo
        Public Property ForzarCodigoRegistro() As String
        Public Property ForzarUrlBase() As String
        Public Property ForzarLDAP_Host() As String
        Public Property ForzarUrlXmlReenvio() As String
        Public Property ForzarUrlReportarErrores() As String
    End Class
    ''' <summary>
    ''' Holds the Servicio section, with UrlBase stored without one trailing slash.
    ''' </summary>
    Friend Class cConfiguracionServicio
        Public Property UrlBase() As String
        Public Property BytesBufferEnvio() As Integer
        Public Property MiliSegundosTimeOutTotal() As Integer
        Public Property MiliSegundosTimeOutMultipartTotal() As Integer
        Public Property MiliSegundosTimeOutMultipart() As Integer
        Public Property MiliSegundosTimeOutMultipartResponse() As Integer
        Public Property Encoding() As String
        Public Property MegaBytesMaximosEnvio() As Integer
        Public Property RatioSegundosMegaByteEsperaRespuesta() As Double
        Public Property SegundosMinimosEsperaRespuesta() As Integer
        Public Property UrlXmlReenvio As String
        Public Property UrlReportarErrores As String
    End Class

    Friend Class cConfiguracioneDocCabecera
        ''' <summary>
        ''' Each backing field starts as String.Empty, so a newly created header object never
        ''' returns Nothing.
        ''' </summary>
        Private _Version As String = String.Empty

        Public Property Version() As String
            Get
                Return _Version
            End Get
            Set(value As String)
                _Version = value
            End Set
        End Property
        Private _Tipo_Entidad As String = String.Empty

        Public Property Tipo_Entidad() As String
            Get
                Return _Tipo_Entidad
            End Get
            Set(value As String)
                _Tipo_Entidad = value
            End Set
        End Property


        Private _Tipo_Mensaje As String = String.Empty
        Public Property Tipo_Mensaje() As String
            Get
                Return _Tipo_Mensaje
            End Get
            Set(value As String)
                _Tipo_Mensaje = value
            End Set
        End Property
        Private _Tipo_Registro As String = String.Empty
        Public Property Tipo_Registro() As String
            Get
                Return _Tipo_Registro
            End Get
            Set(value As String)
                _Tipo_Registro = value
            End Set
        End Property


        Private _Canal As String = String.Empty
        Public Property Canal() As String
            Get
                Return _Canal
            End Get
            Set(value As String)
                _Canal = value
            End Set
        End Property
    End Class

#Region "Constantes"
    ''' <summary>
    ''' Absolute paths, so the prefixing in ObtenerValorNodoXml leaves them as written.
    ''' </summary>
    Private Const kPathNodoMostrarProgreso As String = "/Configuracion/MostrarProgreso"

    Private Const kPathNodoRatioFicheroseDoc As String = "/Configuracion/RatioFicherosAeDoc"
    Private Const kPathNodoRatioeDocAZip As String = "/Configuracion/RatioeDocAZip"

    Private Const kPathNodoGenerareDocCancelable As String = "/Configuracion/GenerareDocCancelable"
    Private Const kPathNodoGenerarZipCancelable As String = "/Configuracion/GenerarZipCancelable"
    Private Const kPathNodoEnviarTramiteCancelable As String = "/Configuracion/EnviarTramiteCancelable"
    Private Const kPathNodoSegundosTramiteCancelable As String = "/Configuracion/SegundosTramiteCancelable"

    Private Const kPathNodoPesoGenerareDoc As String = "/Configuracion/PesoGenerareDoc"
    Private Const kPathNodoPesoGenerarZip As String = "/Configuracion/PesoGenerarZip"
    Private Const kPathNodoPesoEnviarTramite As String = "/Configuracion/PesoEnviarTramite"

    Private Const kNombreFicheroConfiguracionEnElEnsamblado As String = ".xConfiguracionApp.xml"
    ''' <summary>
    ''' Finding this file beside the assembly is what turns on development mode and makes the whole
    ''' load come from it.
    ''' </summary>
    Private Const kNombreFicheroConfiguracionDesarrollo As String = "RalvaRiaConfiguracion.Xml"

    ''' <summary>
    ''' The timestamp host and port sit one level deeper, under ConfiguracionTimeStamp.
    ''' </summary>
    Private Const kPathNodoeFirmaConfiguracionLDAP As String = "/Configuracion/eFirma/ConfiguracionLDAP"
    Private Const kPathNodoeFirmaHostTimeStamp As String = "/Configuracion/eFirma/ConfiguracionTimeStamp/HostTimeStamp"
    Private Const kPathNodoeFirmaPortTimeStamp As String = "/Configuracion/eFirma/ConfiguracionTimeStamp/PortTimeStamp"
    Private Const kPathNodoeFirmaAlgoritmoFirma As String = "/Configuracion/eFirma/AlgoritmoFirma"
    Private Const kPathNodoeFirmaNivelTrazaLog As String = "/Configuracion/eFirma/NivelTrazaLog"
    Private Const kPathNodoeFirmaNombreFicheroLog As String = "/Configuracion/eFirma/NombreFicheroLog"
    Private Const kPathNodoeFirmaBytesFicheroGranTamanio As String = "/Configuracion/eFirma/BytesFicheroGranTamanio"
    Private Const kPathNodoeFirmaSelladoTiempoConCorpmeeFirma As String = "/Configuracion/eFirma/SelladoTiempoConCorpmeeFirma"
    Private Const kPathNodoeFirmaFlagSignerCreate As String = "/Configuracion/eFirma/FlagSignerCreate"

    ''' <summary>
    ''' Every Servicio node is required, including both URLs at the end of the group.
    ''' </summary>
    Private Const kPathNodoServicioUrlBase As String = "/Configuracion/Servicio/UrlBase"
    Private Const kPathNodoServicioBytesBufferEnvio As String = "/Configuracion/Servicio/BytesBufferEnvio"
    Private Const kPathNodoServicioMiliSegundosTimeOutTotal As String = "/Configuracion/Servicio/MiliSegundosTimeOutTotal"
    Private Const kPathNodoServicioMiliSegundosTimeOutMultipartTotal As String = "/Configuracion/Servicio/MiliSegundosTimeOutMultipartTotal"
    Private Const kPathNodoServicioMiliSegundosTimeOutMultipart As String = "/Configuracion/Servicio/MiliSegundosTimeOutMultipart"
    Private Const kPathNodoServicioMiliSegundosTimeOutMultipartResponse As String = "/Configuracion/Servicio/MiliSegundosTimeOutMultipartResponse"
    Private Const kPathNodoServicioEncoding As String = "/Configuracion/Servicio/Encoding"
    Private Const kPathNodoServicioMegaBytesMaximoEnvio As String = "/Configuracion/Servicio/MegaBytesMaximoEnvio"
    Private Const kPathNodoServicioRatioSegundosMegaByteEsperaRespuesta As String = "/Configuracion/Servicio/RatioSegundosMegaByteEsperaRespuesta"
    Private Const kPathNodoServicioSegundosMinimosEsperaRespuesta As String = "/Configuracion/Servicio/SegundosMinimosEsperaRespuesta"
    Private Const kPathNodoServicioUrlXmlReenvio As String = "/Configuracion/Servicio/UrlXmlReenvio"
    Private Const kPathNodoServicioUrlReportarErrores As String = "/Configuracion/Servicio/UrlReportarErrores"


    Private Const kPathNodoeDocCabeceraVersion As String = "/Configuracion/eDocCabecera/Version"
    Private Const kPathNodoeDocCabeceraTipo_Entidad As String = "/Configuracion/eDocCabecera/Tipo_Entidad"
    Private Const kPathNodoeDocCabeceraTipo_Mensaje As String = "/Configuracion/eDocCabecera/Tipo_Mensaje"
    Private Const kPathNodoeDocCabeceraTipo_Registro As String = "/Configuracion/eDocCabecera/Tipo_Registro"
    Private Const kPathNodoeDocCabeceraCanal As String = "/Configuracion/eDocCabecera/Canal"

    ''' <summary>
    ''' Read only in development mode and never required.
    ''' </summary>
    Private Const kPathNodoDesarrolloForzarCodigoRegistro As String = "/Configuracion/Desarrollo/ForzarCodigoRegistro"
    Private Const kPathNodoDesarrolloForzarUrlBase As String = "/Configuracion/Desarrollo/ForzarUrlBase"
    Private Const kPathNodoDesarrolloForzarLDAPHost As String = "/Configuracion/Desarrollo/ForzarLDAPHost"
    Private Const kPathNodoDesarrolloForzarUrlXmlReenvio As String = "/Configuracion/Desarrollo/ForzarUrlXmlReenvio"
    Private Const kPathNodoDesarrolloForzarUrlReportarErrores As String = "/Configuracion/Desarrollo/ForzarUrlReportarErrores"
#End Region


End Class
