' Holds the state of one submission (trámite) as it moves through its steps: reading the eDoc
' returned by the submission request, choosing the output file paths, reloading data from an
' earlier signed DPR for a resend, and recording a localized result code and description. For a
' first send, CargareDocRespuestaSolicitud fills the identifier, the header and the presenter and
' billing lists. For a resend, CargarDatosReenvioDelDPR fills them instead. AsignaFicherosSalida
' or AsignaFicherosSalidaReenvio then builds the zip, NE and acknowledgement paths from
' ParametrosEntrada, so ParametrosEntrada must be filled first. The loading methods catch every
' exception and report it as a False result with the message in CadError. The index lookups search
' the lists of the shared MGeneral.Tramite instance rather than this object's own fields.
Imports RalvaRia.FirmaEnvio
Imports RalvaRia.Util
Imports System.IO
Imports com.renterix

''' <summary>
''' Everything else in the program reads and changes the submission through this object's
''' properties. Its fields are given their start values only by Inicializa, which the constructor
''' runs.
''' </summary>
Friend Class cTramite
    ''' <summary>
    ''' Prefijo obligatorio para identificar el fichero de Datos_Facturacion en el eDoc
    ''' </summary>
    Private Const kPrefijoFicheroDatos_Facturacion As String = "Datos_Facturacion_"
    ''' <summary>
    ''' Prefijo obligatorio para identificar el fichero de Identificacion_Presentante en el eDoc
    ''' </summary>
    Private Const kPrefijoFicheroIdentificacion_Presentante As String = "Identificacion_Presentante_"

    ''' <summary>
    ''' Sufijo que identifica el nombre del ficheros DPR
    ''' </summary>
    Private Const KSufijoNombreFicheroDPR As String = "_DPR"
    ''' <summary>
    ''' Sufijo que identifica el nombre del ficheros NE
    ''' </summary>
    Private Const kSufijoNombreFicheroNE As String = "_NE"
    ''' <summary>
    ''' Sufijo que identifica el nombre del ficheros acuse entrada
    ''' </summary>
    Private Const kSufijoNombreFicheroAcuseEntrada As String = "_Acuse_Entrada"
    ''' <summary>
    ''' These extensions are joined directly to the prefix and suffix when paths are built, so their
    ''' letter case appears as written in the resulting file names.
    ''' </summary>
    Private Const kExtensionZip As String = ".Zip"
    Private Const kExtensionXMl As String = ".Xml"
    Private Const kExtensionPdf As String = ".Pdf"

    ''' <summary>
    ''' Todos los datos recibidos en la integracion
    ''' </summary>
    Private _ParametrosEntrada As cParametrosEntrada

    ''' <summary>
    ''' Certificado usado para firmar los ficheros
    ''' </summary>
    Private _CertificadoFicheros As cCertificado

    ''' <summary>
    ''' Certificado usado para firmar cada uno de los envíos
    ''' </summary>
    Private _CertificadoMensaje As cCertificado

    ''' <summary>
    ''' eDoc de respuesta a la solicitud de envío, obtenido a través del servicio de solicitud de envío
    ''' La cabecera es un nodo 'RENTERIX-eDoc' que incluye hasta el cierre del tag '>'    
    ''' </summary>
    Private _strXmleDocRespuestaSolicitud As String

    ''' <summary>
    ''' eDoc de respuesta al envío, obtenido a través de la respuesta del servicio de envío
    ''' </summary>
    Private _strXmleDocRespuestaNE As String

    ''' <summary>
    ''' Dentificador del trámite, obtenido a través del servicio de solicitud de envío
    ''' </summary>
    Private _Id_Tramite As String

    ''' <summary>
    ''' Holds the response text up to and including its second '&gt;' character, cut out in
    ''' CargareDocRespuestaSolicitud. It stays empty if that method fails before the cut or is never
    ''' called.
    ''' </summary>
    Private _strXmlCabeceraeDocRespuestaSolicitud As String

    ''' <summary>
    ''' Starts empty and is changed only through the strXmlAcuseEntrada property; no method here
    ''' writes it.
    ''' </summary>
    Private _strXmlAcuseEntrada As String

    ''' <summary>
    ''' Datos del eDoc extraidos del request, que es posible que el usuario tenga que modificar
    ''' </summary>
    Private _eDocEntrada As ceDocEntrada

    ''' <summary>
    ''' Stays Nothing until one of the load methods succeeds. The index lookups below call Count on
    ''' these lists, so they fail while a list is still Nothing.
    ''' </summary>
    Private _Lista_Identificacion_Presentante As List(Of ceDocIdentificacionPresentante)
    ''' <summary>
    ''' -1 means no presenter is selected. CargarDatosReenvioDelDPR sets it to 0 because its list
    ''' then holds a single entry.
    ''' </summary>
    Private _IndiceListaIdentificacion_Presentante_Seleccionado As Integer
    Private _Lista_Datos_Facturacion As List(Of ceDocDatosFacturacion)
    Private _IndiceListaDatos_Facturacion_Seleccionado As Integer

    Private _SolicitaRetencion As String

    ''' <summary>
    ''' Filled only by CargarDatosReenvioDelDPR, as local time in dd/MM/yyyy HH:mm:ss form;
    ''' otherwise it keeps whatever the setter stores.
    ''' </summary>
    Private _TimeStampFirmaMensaje As String

    ''' <summary>
    ''' Empty until AsignaFicherosSalida or AsignaFicherosSalidaReenvio runs. Code that reads these
    ''' paths earlier gets String.Empty.
    ''' </summary>
    Private _PathFicheroDPR As String
    Private _PathFicheroZip As String
    Private _PathFicheroNE As String
    Private _PathFicheroAcuseEntrada As String

    ''' <summary>
    ''' Starts as ErrorNoContemplado, so a submission that never reaches AsignaRespuesta or the
    ''' setter reports an unexpected error by default.
    ''' </summary>
    Private _CodigoRespuesta As eCodigoRespuesta
    Private _DescripcionRespuesta As String

    ''' <summary>
    ''' These three start empty. For a resend, CargarDatosReenvioDelDPR copies them from
    ''' ParametrosReenvio when those values are filled.
    ''' </summary>
    Private _PresentanteNombreConfirmado As String
    Private _PresentanteApellidosConfirmados As String
    Private _PresentanteCorreoElectronicoConfirmado As String

    ''' <summary>
    ''' Not written by any method here; only the property setter changes it, and it starts as False
    ''' by default.
    ''' </summary>
    Private _EnvioTramiteCompletado As Boolean
    Private _envioreintentable As eEnvioReintentable
    ''' <summary>
    ''' Starts as Envio from Inicializa; only the setter switches it to Reenvio.
    ''' </summary>
    Private _tipoenvio As eTipoEnvio
    Public Enum eTipoEnvio
        Envio = 1
        Reenvio = 2
    End Enum
    ''' <summary>
    ''' Always a fresh instance from Inicializa. The property is read-only, so callers fill its
    ''' members rather than replacing it. CargarDatosReenvioDelDPR reads CodAccesoNIF and the
    ''' confirmed presenter data from it.
    ''' </summary>
    Private _parametrosreenvio As cParametrosReenvio

    ''' <summary>
    ''' Every field gets a known start value here, so strings are empty rather than Nothing. The
    ''' exceptions are the two lists, which start as Nothing.
    ''' </summary>
    Public Sub New()
        Inicializa()
    End Sub


    Public Property eDocEntrada() As ceDocEntrada
        Get
            eDocEntrada = _eDocEntrada
        End Get
        Set(ByVal value As ceDocEntrada)
            _eDocEntrada = value
        End Set
    End Property

    Public Property ParametrosEntrada() As cParametrosEntrada
        Get
            ParametrosEntrada = _ParametrosEntrada
        End Get
        Set(ByVal value As cParametrosEntrada)
            _ParametrosEntrada = value
        End Set
    End Property

    Public Property CertificadoFicheros() As cCertificado
        Get
            CertificadoFicheros = _CertificadoFicheros
        End Get
        Set(ByVal value As cCertificado)
            _CertificadoFicheros = value
        End Set
    End Property

    Public Property CertificadoMensaje() As cCertificado
        Get
            CertificadoMensaje = _CertificadoMensaje
        End Get
        Set(ByVal value As cCertificado)
            _CertificadoMensaje = value
        End Set
    End Property

    Public Property TimeStampFirmaMensaje() As String
        Get
            TimeStampFirmaMensaje = _TimeStampFirmaMensaje
        End Get
        Set(ByVal value As String)
            _TimeStampFirmaMensaje = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only from outside; only CargareDocRespuestaSolicitud assigns it, storing the normalized
    ''' form of the XML it received.
    ''' </summary>
    Public ReadOnly Property strXmleDocRespuestaSolicitud As String
        Get
            strXmleDocRespuestaSolicitud = _strXmleDocRespuestaSolicitud
        End Get
    End Property

    Public Property strXmleDocRespuestaNE As String
        Get
            strXmleDocRespuestaNE = _strXmleDocRespuestaNE
        End Get
        Set(ByVal value As String)
            _strXmleDocRespuestaNE = value
        End Set
    End Property

    ''' <summary>
    ''' Set by CargareDocRespuestaSolicitud from the response, or by CargarDatosReenvioDelDPR from
    ''' the root tag of the DPR.
    ''' </summary>
    Public ReadOnly Property Id_Tramite As String
        Get
            Id_Tramite = _Id_Tramite
        End Get
    End Property

    Public Property Lista_Identificacion_Presentante As List(Of ceDocIdentificacionPresentante)
        Get
            Lista_Identificacion_Presentante = _Lista_Identificacion_Presentante
        End Get
        Set(ByVal value As List(Of ceDocIdentificacionPresentante))
            _Lista_Identificacion_Presentante = value
        End Set
    End Property

    ''' <summary>
    ''' Holds -1 when nothing is chosen. A caller that indexes the list with this value must first
    ''' check that it is not negative.
    ''' </summary>
    Public Property IndiceListaIdentificacion_Presentante_Seleccionado() As Integer
        Get
            IndiceListaIdentificacion_Presentante_Seleccionado = _IndiceListaIdentificacion_Presentante_Seleccionado
        End Get
        Set(ByVal value As Integer)
            _IndiceListaIdentificacion_Presentante_Seleccionado = value
        End Set
    End Property

    Public Property strXmlCabeceraeDocRespuestaSolicitud() As String
        Get
            strXmlCabeceraeDocRespuestaSolicitud = _strXmlCabeceraeDocRespuestaSolicitud
        End Get
        Set(ByVal value As String)
            _strXmlCabeceraeDocRespuestaSolicitud = value
        End Set
    End Property


    Public Property Lista_Datos_Facturacion() As List(Of ceDocDatosFacturacion)
        Get
            Lista_Datos_Facturacion = _Lista_Datos_Facturacion
        End Get
        Set(ByVal value As List(Of ceDocDatosFacturacion))
            _Lista_Datos_Facturacion = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at -1 like the presenter index, and no method in this class changes it.
    ''' </summary>
    Public Property IndiceDatos_Facturacion_Seleccionado() As Integer
        Get
            IndiceDatos_Facturacion_Seleccionado = _IndiceListaDatos_Facturacion_Seleccionado
        End Get
        Set(ByVal value As Integer)
            _IndiceListaDatos_Facturacion_Seleccionado = value
        End Set
    End Property

    Public Property SolicitaRetencion() As String
        Get
            SolicitaRetencion = _SolicitaRetencion
        End Get
        Set(ByVal value As String)
            _SolicitaRetencion = value
        End Set
    End Property
    ''' <summary>
    ''' Comprimido con todos los ficheros, el eDoc y las diferentes firmas
    ''' </summary>
    Public ReadOnly Property PathFicheroZip As String
        Get
            PathFicheroZip = _PathFicheroZip
        End Get
    End Property
    ''' <summary>
    ''' PathFicheroDPR temporal, en el que se almacena el eDoc que se va a firmar, firmado, y con las respuestas en el envío.
    ''' </summary>
    Public Property PathFicheroDPR() As String
        Get
            PathFicheroDPR = _PathFicheroDPR
        End Get
        Set(ByVal value As String)
            _PathFicheroDPR = value
        End Set
    End Property
    ''' <summary>
    ''' Fichero eDoc de respuesta al envío de la presentación recibido en el servicio de envío
    ''' </summary>
    Public ReadOnly Property PathFicheroNE As String
        Get
            PathFicheroNE = _PathFicheroNE
        End Get
    End Property

    ''' <summary>
    ''' Fichero PDF con el acuse de entrada del envío de la presentación
    ''' </summary>
    Public Property PathFicheroAcuseEntrada As String
        Get
            PathFicheroAcuseEntrada = _PathFicheroAcuseEntrada
        End Get
        Set(ByVal value As String)
            _PathFicheroAcuseEntrada = value
        End Set
    End Property

    Public Property strXmlAcuseEntrada As String
        Get
            strXmlAcuseEntrada = _strXmlAcuseEntrada
        End Get
        Set(ByVal value As String)
            _strXmlAcuseEntrada = value
        End Set
    End Property

    ''' <summary>
    ''' CódigoRespuesta informado por la integración Firmay Envió
    ''' </summary>
    Public Property CodigoRespuesta() As eCodigoRespuesta
        Get
            CodigoRespuesta = _CodigoRespuesta
        End Get
        Set(ByVal value As eCodigoRespuesta)
            _CodigoRespuesta = value
        End Set
    End Property
    ''' <summary>
    ''' DescripcionRespuesta informado por la integración Firmay Envió
    ''' </summary>
    Public Property DescripcionRespuesta() As String
        Get
            DescripcionRespuesta = _DescripcionRespuesta
        End Get
        Set(ByVal value As String)
            _DescripcionRespuesta = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del usuario que firma y autoriza el envio. Se obtiene a partir del certificado y puede ser modificado por el usuario en la pantalla de Confirmación
    ''' </summary>
    Public Property PresentanteNombreConfirmado() As String
        Get
            PresentanteNombreConfirmado = _PresentanteNombreConfirmado
        End Get
        Set(ByVal value As String)
            _PresentanteNombreConfirmado = value
        End Set
    End Property
    ''' <summary>
    ''' Apellidos del usuario que firma y autoriza el envio. Se obtiene a partir del certificado y puede ser modificado por el usuario en la pantalla de Confirmación
    ''' </summary>
    Public Property PresentanteApellidosConfirmados() As String
        Get
            PresentanteApellidosConfirmados = _PresentanteApellidosConfirmados
        End Get
        Set(ByVal value As String)
            _PresentanteApellidosConfirmados = value
        End Set
    End Property
    ''' <summary>
    ''' E-mail del usuario. Puede inicializarse con el valor del e-mail obtenido del certificado y puede ser modificado por el usuario en la pantalla de Confirmación
    ''' </summary>
    Public Property PresentanteCorreoElectronicoConfirmado() As String
        Get
            PresentanteCorreoElectronicoConfirmado = _PresentanteCorreoElectronicoConfirmado
        End Get
        Set(ByVal value As String)
            _PresentanteCorreoElectronicoConfirmado = value
        End Set
    End Property
    ''' <summary>
    ''' Indica que el envío se ha completado, tanto si fué aceptado o rechazado
    ''' </summary>
    Public Property EnvioTramiteCompletado() As Boolean
        Get
            EnvioTramiteCompletado = _EnvioTramiteCompletado
        End Get
        Set(ByVal value As Boolean)
            _EnvioTramiteCompletado = value
        End Set
    End Property
    ''' <summary>
    ''' Indica si el envío recibió un código de respuesta que permite reintentar el envío
    ''' </summary>
    Public Property EnvioReintentable() As eEnvioReintentable
        Get
            EnvioReintentable = _envioreintentable
        End Get
        Set(ByVal value As eEnvioReintentable)
            _envioreintentable = value
        End Set
    End Property

    Public Property TipoEnvio() As eTipoEnvio
        Get
            TipoEnvio = _tipoenvio
        End Get
        Set(ByVal value As eTipoEnvio)
            _tipoenvio = value
        End Set
    End Property

    Public ReadOnly Property ParametrosReenvio() As cParametrosReenvio
        Get
            ParametrosReenvio = _parametrosreenvio
        End Get
    End Property

    ''' <summary>
    ''' Puts every field back to its start state. Certificate objects and input parameters are
    ''' replaced by new empty instances rather than cleared.
    ''' </summary>
    Private Sub Inicializa()
        _ParametrosEntrada = New cParametrosEntrada
        _CertificadoFicheros = New cCertificado
        _CertificadoMensaje = New cCertificado
        _strXmleDocRespuestaSolicitud = String.Empty
        _strXmleDocRespuestaNE = String.Empty
        _Id_Tramite = String.Empty
        _strXmlCabeceraeDocRespuestaSolicitud = String.Empty
        _strXmlAcuseEntrada = String.Empty

        _eDocEntrada = New ceDocEntrada
        _Lista_Identificacion_Presentante = Nothing
        ' -1 is the "nothing selected" value that the Dame* lookups also return when nothing
        ' matches.
        _IndiceListaIdentificacion_Presentante_Seleccionado = -1
        _Lista_Datos_Facturacion = Nothing
        _IndiceListaDatos_Facturacion_Seleccionado = -1

        _SolicitaRetencion = String.Empty

        _TimeStampFirmaMensaje = String.Empty

        _PathFicheroDPR = String.Empty
        _PathFicheroZip = String.Empty
        _PathFicheroNE = String.Empty
        _PathFicheroAcuseEntrada = String.Empty

        ' Chosen so that a result read before any AsignaRespuesta call reports an error rather
        ' than success.
        _CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
        _DescripcionRespuesta = String.Empty

        _PresentanteNombreConfirmado = String.Empty
        _PresentanteApellidosConfirmados = String.Empty
        _PresentanteCorreoElectronicoConfirmado = String.Empty

        ' A new trámite is a first send until a caller sets TipoEnvio to Reenvio.
        _tipoenvio = eTipoEnvio.Envio
        _parametrosreenvio = New cParametrosReenvio
    End Sub

    ''' <summary>
    ''' Parses the eDoc returned by the submission request and keeps its header and Id_Tramite. It
    ''' decodes each embedded file named Datos_Facturacion_* or Identificacion_Presentante_* into
    ''' the billing and presenter lists, and then appends each presenter's matching billing
    ''' description. It returns False with CadError filled on any failure. The raw and header fields
    ''' may already be overwritten by then, but the two lists are replaced only on success.
    ''' </summary>
    Public Function CargareDocRespuestaSolicitud(ByVal strXml As String, ByRef CadError As String) As Boolean
        Dim fichero As String = String.Empty
        Dim Nodo_eDoc As String = String.Empty
        Dim Nodo_Privado As String = String.Empty
        Dim Nodo_EnvioTramite As String = String.Empty
        Dim Nodo_Documentos As String = String.Empty
        Dim Nodo_Documento As String = String.Empty
        Dim Nodo_Ficheros As String = String.Empty
        Dim Nodo_Fichero As String = String.Empty
        Dim Nodo_Contenido_Base64 As String = String.Empty
        Dim Nodo_IdentificacionPresentante As String = String.Empty
        Dim Nodo_DatosFacturacion As String = String.Empty

        Dim ficheroContenidoBase64 As String = String.Empty
        Dim ficheroNombre As String = String.Empty

        Dim bLeeDatosDeFacturacion As Boolean
        Dim bLeeIdentificacionPresentante As Boolean

        Dim XmlVirtual As New ManejoXml
        Dim XmlTxt As New XmlTexto
        Dim IndiceInicio As Integer
        Dim ListaDatosFacturacion As New List(Of ceDocDatosFacturacion)
        Dim Cantidad_Datos_Facturacion As Integer = 0
        Dim ListaIdentificacionPresentante As New List(Of ceDocIdentificacionPresentante)
        Dim Cantidad_Identificacion_Presentante As Integer = 0
        Dim Sufijo As String
        Dim b64 As New Base64

        Try
            CadError = String.Empty

            ' Everything below works on this normalized copy, so the header cut and the later node
            ' reads use the same text that the strXmleDocRespuestaSolicitud property returns.
            _strXmleDocRespuestaSolicitud = XmlVirtual.NormalizarXmlDeCadena(strXml)

            'eliminamos lo que no forma parte fel xml
            '-----------------------------------------------------                
            ' Guardamos los datos de la cabecera necesarios para el envio posterior, ya que esta es todo hasta el cierre del segundo tag: RENTERIX-eDoc
            IndiceInicio = InStr(_strXmleDocRespuestaSolicitud, ">", CompareMethod.Text)
            ' InStr is 1-based, so the second search starts just after the first '>'. For "<?a?><R
            ' x='1'>..." the first '>' is at 5, the second at 14, and Substring(0, 14) keeps both
            ' tags whole. If there is no second '>', InStr returns 0 and the header becomes empty.
            IndiceInicio = InStr(IndiceInicio + 1, _strXmleDocRespuestaSolicitud, ">", CompareMethod.Text)
            ' The 1-based position of the second '>' equals the number of characters up to and
            ' including it, so it works directly as the Substring length.
            _strXmlCabeceraeDocRespuestaSolicitud = _strXmleDocRespuestaSolicitud.Substring(0, IndiceInicio)

            Dim sValor As String = String.Empty

            'recuperamos el Id_Tramite            
            If XmlTxt.LeeAtributo(_strXmleDocRespuestaSolicitud, "Id_Tramite", sValor) = False Then
                ' This exception, like every other one thrown in the Try, ends in the Catch below
                ' and becomes CadError with a False return.
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Id_Tramite"))
            End If
            ' Id_Tramite is stored and logged before the remaining checks, so it keeps this value
            ' even if a later step makes the method return False.
            _Id_Tramite = sValor
            MGeneral.Log(cLog.enumNivelLog.Normal, "Id_Tramite: " & sValor)

            'recuperamos el nodo eDoc
            If XmlTxt.LeeNodo(_strXmleDocRespuestaSolicitud, "RENTERIX-eDoc", Nodo_eDoc, False, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc"))
            End If

            ' These two reads act as presence checks: the method fails when either Datos_PRIVADO
            ' or Envio_Tramite is missing, even though their content is not used further here.
            If XmlTxt.LeeNodo(Nodo_eDoc, "Datos_PRIVADO", Nodo_Privado, True, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Datos_PRIVADO"))
            End If

            If XmlTxt.LeeNodo(Nodo_Privado, "Envio_Tramite", Nodo_EnvioTramite, True, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "Envio_Tramite"))
            End If

            'recuperamos cada uno de los documentos incluidos en el eDoc
            If XmlTxt.LeeNodo(Nodo_eDoc, "Documentos", Nodo_Documentos, True, "") = True Then
                ' Only one Documento is read, with no loop, so files are collected from the first
                ' Documento that LeeNodo returns.
                If XmlTxt.LeeNodo(Nodo_Documentos, "Documento", Nodo_Documento, True, "") = True Then
                    'recuperamos los ficheros incluidos en cada documento
                    If XmlTxt.LeeNodo(Nodo_Documento, "Ficheros", Nodo_Ficheros, True, "") = True Then
                        ' The loop ends only when LeeNodo finds no further Fichero in
                        ' Nodo_Ficheros. It therefore depends on each call with True moving past
                        ' the node it has just returned.
                        Do
                            'recuperamos cada uno de los ficheros asociados a un documento
                            If XmlTxt.LeeNodo(Nodo_Ficheros, "Fichero", Nodo_Fichero, True, "") = True Then
                                ' A Fichero without a Contenido node is skipped entirely, and its
                                ' name is not even read.
                                If XmlTxt.LeeNodo(Nodo_Fichero, "Contenido", Nodo_Contenido_Base64, True, "") = True Then
                                    'recuperamos lel contenido
                                    bLeeIdentificacionPresentante = False
                                    ' Both flags are reset for every file. The two prefixes differ
                                    ' and neither starts with the other, so at most one flag
                                    ' becomes True.
                                    bLeeDatosDeFacturacion = False
                                    ' Files whose names match neither prefix are still decoded
                                    ' from the node tree but add nothing to either list.
                                    XmlTxt.LeeNodo(Nodo_Fichero, "Nombre_Fichero", ficheroNombre, True, "")
                                    If ficheroNombre.StartsWith(kPrefijoFicheroDatos_Facturacion) Then
                                        bLeeDatosDeFacturacion = True
                                    End If

                                    If ficheroNombre.StartsWith(kPrefijoFicheroIdentificacion_Presentante) Then
                                        bLeeIdentificacionPresentante = True
                                    End If
                                    If bLeeDatosDeFacturacion = True Then
                                        ' Strings.Right keeps everything after the prefix. For
                                        ' "Datos_Facturacion_X1" (20 characters) minus the
                                        ' 18-character prefix, it keeps the last 2, giving "X1",
                                        ' which CargaEnLista receives as the key for the entry.
                                        Sufijo = Strings.Right(ficheroNombre, ficheroNombre.Length - kPrefijoFicheroDatos_Facturacion.Length)
                                        ' The file content is Base64 inside the eDoc. It is
                                        ' decoded as UTF-8 text and then normalized like the outer
                                        ' response before its Datos_Facturacion node is read.
                                        ficheroContenidoBase64 = b64.CadenaBase64ACadena(Nodo_Contenido_Base64, "UTF-8")
                                        ficheroContenidoBase64 = XmlVirtual.NormalizarXmlDeCadena(ficheroContenidoBase64)
                                        XmlTxt.LeeNodo(ficheroContenidoBase64, "Datos_Facturacion", Nodo_DatosFacturacion, True, "")

                                        ' A file that decodes but lacks a Datos_Facturacion node
                                        ' is not counted, so it cannot satisfy the "at least one
                                        ' file" check further down.
                                        If Formato.ValorNulo(Nodo_DatosFacturacion) = False Then
                                            'los conste (o no) de Identificacion_Presentante, es el que nos cojnvendra, si está informado para su persona, sino, lo consideraremos del Presentante jurídico
                                            Cantidad_Datos_Facturacion = Cantidad_Datos_Facturacion + 1
                                            Dim oDatosFacturacion As New ceDocDatosFacturacion
                                            ' A failed load turns CargaEnLista's message into an
                                            ' exception, which aborts the whole parse rather than
                                            ' skipping the bad file.
                                            If oDatosFacturacion.CargaEnLista(ListaDatosFacturacion, Sufijo, Nodo_DatosFacturacion, CadError) = False Then
                                                Throw New Exception(CadError)
                                            End If
                                        End If
                                    End If

                                    If bLeeIdentificacionPresentante = True Then
                                        ' Same suffix rule as for billing: with the 27-character
                                        ' prefix, "Identificacion_Presentante_X1" gives "X1".
                                        Sufijo = Strings.Right(ficheroNombre, ficheroNombre.Length - kPrefijoFicheroIdentificacion_Presentante.Length)
                                        ficheroContenidoBase64 = b64.CadenaBase64ACadena(Nodo_Contenido_Base64, "UTF-8")
                                        ficheroContenidoBase64 = XmlVirtual.NormalizarXmlDeCadena(ficheroContenidoBase64)
                                        XmlTxt.LeeNodo(ficheroContenidoBase64, "Identificacion_Presentante", Nodo_IdentificacionPresentante, True, "")

                                        ' As with billing, only files that really contain an
                                        ' Identificacion_Presentante node count toward the
                                        ' required minimum of one.
                                        If Formato.ValorNulo(Nodo_IdentificacionPresentante) = False Then
                                            'los conste (o no) de Identificacion_Presentante, es el que nos cojnvendra, si está informado para su persona, sino, lo consideraremos del Presentante jurídico
                                            Cantidad_Identificacion_Presentante = Cantidad_Identificacion_Presentante + 1
                                            Dim oIdentificacionPresentante As New ceDocIdentificacionPresentante
                                            If oIdentificacionPresentante.CargaEnLista(ListaIdentificacionPresentante, Sufijo, Nodo_IdentificacionPresentante, CadError) = False Then
                                                Throw New Exception(CadError)
                                            End If
                                        End If
                                    End If

                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                End If
            End If

            ' Both kinds of file are required. Each check names the missing prefix in the
            ' localized message that ends up in CadError.
            If Cantidad_Identificacion_Presentante = 0 Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.eDocSinFicherosConPrefijo, kPrefijoFicheroIdentificacion_Presentante))
            End If

            If Cantidad_Datos_Facturacion = 0 Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.eDocSinFicherosConPrefijo, kPrefijoFicheroDatos_Facturacion))
            End If

            ' The lists are published only here, after both counts have passed, so a failed parse
            ' leaves the previous lists in place.
            _Lista_Identificacion_Presentante = ListaIdentificacionPresentante
            _Lista_Datos_Facturacion = ListaDatosFacturacion

            For Each Identificacion_Presentante As ceDocIdentificacionPresentante In _Lista_Identificacion_Presentante
                ' The lookup searches MGeneral.Tramite's billing list, so it sees the list just
                ' assigned above only when this object is that shared instance.
                Dim indiceFacturacion As Integer = DameIndiceDatosFacturacionPorCodAccesoNif(Identificacion_Presentante.COD_ACCESONIF)
                If indiceFacturacion > -1 Then
                    ' Presenters with no billing entry under the same COD_ACCESONIF keep their
                    ' description unchanged. A match turns "A" into "A / B", where B is the
                    ' billing description.
                    Identificacion_Presentante.Descripcion &= " / " & Lista_Datos_Facturacion(indiceFacturacion).Descripcion
                    ' The recipient label and the billing description are appended straight after
                    ' any existing detailed text, with no separator added before the label.
                    Identificacion_Presentante.DescripcionDetallada &= MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.Destinatario) & ": " & Lista_Datos_Facturacion(indiceFacturacion).Descripcion
                End If
            Next Identificacion_Presentante
            Return True

        Catch ex As Exception
            CadError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the zip, NE and acknowledgement paths for a first send from
    ''' ParametrosEntrada.PathFicheros and PrefijoNombreFicheros. It creates the temporary DPR file
    ''' and deletes any earlier outputs with the same names, so no old result files remain. It
    ''' returns False with CadError on the first failure.
    ''' </summary>
    Public Function AsignaFicherosSalida(ByRef CadError As String) As Boolean
        Try
            ' For a prefix "P" this gives P_DPR.Zip, P_NE.Xml and P_Acuse_Entrada.Pdf, all in the
            ' same folder.
            _PathFicheroZip = Path.Combine(ParametrosEntrada.PathFicheros, ParametrosEntrada.PrefijoNombreFicheros & KSufijoNombreFicheroDPR & kExtensionZip)
            _PathFicheroNE = Path.Combine(ParametrosEntrada.PathFicheros, ParametrosEntrada.PrefijoNombreFicheros & kSufijoNombreFicheroNE & kExtensionXMl)
            _PathFicheroAcuseEntrada = Path.Combine(ParametrosEntrada.PathFicheros, ParametrosEntrada.PrefijoNombreFicheros & kSufijoNombreFicheroAcuseEntrada & kExtensionPdf)

            ' Path.GetTempFileName creates an empty file on disk and returns its path, so the DPR
            ' path exists before anything is written to it.
            _PathFicheroDPR = Path.GetTempFileName()     'Fichero temporal donde se genera el eDoc que realmente se va a firmar

            ' Each deletion must succeed; otherwise the method stops and names the file it could
            ' not remove. Later deletions are then not attempted.
            If Ficheros.FicheroBorra(_PathFicheroZip) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlBorrarElFichero, _PathFicheroZip))
            End If

            If Ficheros.FicheroBorra(_PathFicheroNE) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlBorrarElFichero, _PathFicheroNE))
            End If

            If Ficheros.FicheroBorra(_PathFicheroAcuseEntrada) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlBorrarElFichero, _PathFicheroAcuseEntrada))
            End If

            ' Reaching here means all three output paths are set and no earlier file remains under
            ' those names.
            Return True
        Catch ex As Exception
            CadError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prepares the paths for a resend of an existing zip. Unlike AsignaFicherosSalida, it deletes
    ''' nothing. It derives the eDoc path from the zip's own folder and name, but still takes the NE
    ''' and acknowledgement paths from ParametrosEntrada.
    ''' </summary>
    Public Function AsignaFicherosSalidaReenvio(ByVal PathFicheroZip As String, ByRef CadError As String) As Boolean
        Try
            Dim sCarpeta As String = Path.GetDirectoryName(PathFicheroZip)
            ' For "C:\x\P_DPR.Zip" the folder is "C:\x" and the name is "P_DPR"; removing "_DPR"
            ' leaves "P", so the eDoc path becomes "C:\x\P.Xml".
            Dim sPrefijoNombreFicheros As String = Path.GetFileNameWithoutExtension(PathFicheroZip)
            ' Replace removes every occurrence of "_DPR", not just a trailing one, so a name such
            ' as "A_DPR_B_DPR" becomes "A_B".
            sPrefijoNombreFicheros = sPrefijoNombreFicheros.Replace(KSufijoNombreFicheroDPR, "")

            _ParametrosEntrada.PathFicheroeDoc = Path.Combine(sCarpeta, sPrefijoNombreFicheros & kExtensionXMl)
            _PathFicheroZip = PathFicheroZip
            ' These two paths come from ParametrosEntrada, not from the zip's folder, so
            ' PathFicheros and PrefijoNombreFicheros must already be set when this runs.
            _PathFicheroNE = Path.Combine(ParametrosEntrada.PathFicheros, ParametrosEntrada.PrefijoNombreFicheros & kSufijoNombreFicheroNE & kExtensionXMl)
            _PathFicheroAcuseEntrada = Path.Combine(ParametrosEntrada.PathFicheros, ParametrosEntrada.PrefijoNombreFicheros & kSufijoNombreFicheroAcuseEntrada & kExtensionPdf)
            ' A new temporary DPR file is created on every call, just as in a first send.
            _PathFicheroDPR = Path.GetTempFileName()     'Fichero temporal donde se genera el eDoc que realmente se va a firmar

            Return True
        Catch ex As Exception
            CadError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the trámite data needed for a resend from a signed DPR eDoc. It reads the root
    ''' attributes and document identification, selects the message certificate by the hash of the
    ''' signing certificate, and converts the signature timestamp to local time. It builds a
    ''' single-entry presenter list from the DPR and ParametrosReenvio. Any missing node or
    ''' attribute ends in False with CadError.
    ''' </summary>
    Public Function CargarDatosReenvioDelDPR(ByVal strXml As String, ByRef CadError As String) As Boolean
        Try
            CadError = ""
            MGeneral.Log(cLog.enumNivelLog.Normal, "Se van a cargar los datos del DPR")

            Dim XmlTxt As New XmlTexto
            Dim sNodo_eDoc As String = ""
            Dim sTagAtributos As String = ""

            ' The root's attribute text is returned in sTagAtributos, and the attribute reads
            ' below search only that text rather than the whole document.
            If XmlTxt.LeeNodo(strXml, "RENTERIX-eDoc", sNodo_eDoc, False, sTagAtributos) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc"))
            End If

            Dim sValor As String = ""
            If XmlTxt.LeeAtributo(sTagAtributos, "Id_Tramite", sValor) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElAtributo, "RENTERIX-eDoc : Id_Tramite"))
            End If
            _Id_Tramite = sValor

            sValor = ""
            ' Codigo_Registro must exist in the DPR even when a development setting overrides it,
            ' because the presence check comes first.
            If XmlTxt.LeeAtributo(sTagAtributos, "Codigo_Registro", sValor) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElAtributo, "RENTERIX-eDoc : Codigo_Registro"))
            End If
            ' A non-empty ForzarCodigoRegistro in the development configuration replaces the
            ' registry code read from the DPR.
            If Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarCodigoRegistro) = False Then
                _eDocEntrada.Codigo_Registro = MGeneral.Configuracion.Desarrollo.ForzarCodigoRegistro
            Else
                _eDocEntrada.Codigo_Registro = sValor
            End If

            sValor = ""
            If XmlTxt.LeeAtributo(sTagAtributos, "Tipo_Registro", sValor) = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElAtributo, "RENTERIX-eDoc : Tipo_Registro"))
            End If
            _eDocEntrada.Tipo_Registro = sValor

            Dim Nodo_Identificacion_Documento As String = ""
            ' Only Identificacion_Documento itself is required. Numero_Documento and
            ' Fecha_Documento are read without checking, so when missing they are stored as empty
            ' strings.
            If XmlTxt.LeeNodo(sNodo_eDoc, "/Datos_PRIVADO/Envio_Tramite/Identificacion_Documento", Nodo_Identificacion_Documento, False, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc/Datos_PRIVADO/Envio_Tramite/Identificacion_Documento"))
            End If
            Dim Tipo_Operacion As String = ""
            XmlTxt.LeeNodo(Nodo_Identificacion_Documento, "Tipo_Operacion", Tipo_Operacion, True, "")
            Dim Numero_Documento As String = ""
            XmlTxt.LeeNodo(Nodo_Identificacion_Documento, "Numero_Documento", Numero_Documento, False, "")
            _eDocEntrada.Numero_Documento = Numero_Documento

            Dim Fecha_Documento As String = ""
            XmlTxt.LeeNodo(Nodo_Identificacion_Documento, "Fecha_Documento", Fecha_Documento, False, "")
            _eDocEntrada.Fecha_Documento = Fecha_Documento

            Dim Nodo_Firma_Datos_Mensaje As String = ""
            Dim Nodo_Firma_Certificado As String = ""
            ' The Firma node holds the signing certificate in Base64. Its hash is used to find the
            ' same certificate among those available to _CertificadoMensaje, and the method fails
            ' if that certificate is not present.
            If XmlTxt.LeeNodo(sNodo_eDoc, "/Firma_Datos_Mensaje/Firma", Nodo_Firma_Certificado, False, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc/Firma_Datos_Mensaje/Firma"))
            Else
                Dim ObjCertx509 As New ASN1CertificateX509
                ObjCertx509.DecodeBase64(Nodo_Firma_Certificado)
                Nodo_Firma_Datos_Mensaje = ObjCertx509.GetCertHash()
                If _CertificadoMensaje.SeleccionarCertificadoPorHash(Nodo_Firma_Datos_Mensaje) = False Then
                    Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElCertificadoConHash, Nodo_Firma_Datos_Mensaje))
                End If
                ' A resend signs with the message certificate only, so the two-certificate mode is
                ' switched off.
                _ParametrosEntrada.DobleCertificado = False
            End If

            Dim Nodo_TimeStamp As String = ""
            Dim TimeStamp As String = ""
            ' The TimeStamp node is a Base64 ASN.1 timestamp token, and its generation time is
            ' read as a compact digit string.
            If XmlTxt.LeeNodo(sNodo_eDoc, "/Firma_Datos_Mensaje/TimeStamp", Nodo_TimeStamp, False, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc/Firma_Datos_Mensaje/TimeStamp"))
            Else
                Dim TimeStampx509 As New ASN1TimeStampToken
                TimeStampx509.DecodeBase64(Nodo_TimeStamp)
                TimeStamp = TimeStampx509.GetGenTime()
                ' Rearranges the yyyyMMddHHmmss digits at offsets 0, 4, 6, 8, 10 and 12 into
                ' dd/MM/yyyy HH:mm:ss. A string shorter than 14 characters makes Substring throw,
                ' which becomes a False return.
                TimeStamp = String.Format("{0}/{1}/{2} {3}:{4}:{5}", TimeStamp.Substring(6, 2), TimeStamp.Substring(4, 2), TimeStamp.Substring(0, 4), TimeStamp.Substring(8, 2), TimeStamp.Substring(10, 2), TimeStamp.Substring(12, 2))
                ' The string becomes a Date by reading it in the exact day-first order built above,
                ' whatever the current culture.
                Dim dtTimeStamp As Date = Date.ParseExact(TimeStamp, "dd/MM/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                'Mostramos la fecha convertida a la zona horaria local
                dtTimeStamp = dtTimeStamp.ToLocalTime()
                ' ParseExact leaves the value unspecified in kind, so ToLocalTime treats it as
                ' UTC. In this format "/" and ":" are replaced by the current culture's
                ' separators.
                TimeStamp = dtTimeStamp.ToString("dd/MM/yyyy HH:mm:ss")
                _TimeStampFirmaMensaje = TimeStamp
            End If

            Dim Nodo_Pesentante As String = ""
            ' The presenter comes from the DPR itself. The list is rebuilt from scratch here, so
            ' any earlier presenter entries are discarded.
            If XmlTxt.LeeNodo(sNodo_eDoc, "/Datos_PRIVADO/Envio_Tramite/Identificacion_Presentante", Nodo_Pesentante, False, "") = False Then
                Throw New Exception(MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoExisteElNodo, "RENTERIX-eDoc/Datos_PRIVADO/Envio_Tramite/Identificacion_Presentante"))
            End If

            Dim pr As New ceDocIdentificacionPresentante
            ' The access key is taken from ParametrosReenvio rather than from the DPR, and
            ' CargaEnLista uses it as the entry's key.
            Dim COD_ACCESONIF As String = _parametrosreenvio.CodAccesoNIF
            _Lista_Identificacion_Presentante = New List(Of ceDocIdentificacionPresentante)
            If pr.CargaEnLista(_Lista_Identificacion_Presentante, COD_ACCESONIF, Nodo_Pesentante, CadError) = False Then
                Throw New Exception(CadError)
            End If
            ' The single loaded presenter is selected directly, so no selection screen is needed
            ' for a resend.
            _IndiceListaIdentificacion_Presentante_Seleccionado = 0

            ' If either the confirmed name or the confirmed surnames is filled, both are copied,
            ' even when one of them is empty, and the entry is marked as still needing its name
            ' completed.
            If Formato.ValorNulo(_parametrosreenvio.PresentanteNombreConfirmado) = False Or Formato.ValorNulo(_parametrosreenvio.PresentanteApellidosConfirmados) = False Then
                _Lista_Identificacion_Presentante(0).PendienteCompletarNombre = True
                _PresentanteNombreConfirmado = _parametrosreenvio.PresentanteNombreConfirmado
                _PresentanteApellidosConfirmados = _parametrosreenvio.PresentanteApellidosConfirmados
            End If

            ' The e-mail is handled on its own: a filled value is copied and flags the entry,
            ' independent of the name check above.
            If Formato.ValorNulo(_parametrosreenvio.PresentanteCorreoElectronicoConfirmado) = False Then
                _Lista_Identificacion_Presentante(0).PendienteCompletarCorreoElectronico = True
                _PresentanteCorreoElectronicoConfirmado = _parametrosreenvio.PresentanteCorreoElectronicoConfirmado
            End If

            Return True
        Catch ex As Exception
            CadError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Records a result code and builds its description from the localized message for that code.
    ''' Any caller text is appended after a colon. arg1 and arg2 are used only as format arguments
    ''' for the maximum-size message.
    ''' </summary>
    Public Sub AsignaRespuesta(ByVal codrespuesta As eCodigoRespuesta, Optional ByVal descripcion As String = "", Optional ByVal arg1 As Object = Nothing, Optional ByVal arg2 As Object = Nothing)
        Dim codmensaje As String = String.Empty
        _CodigoRespuesta = codrespuesta
        ' Several codes share one message; the three ErrorFirmareDoc* codes all map to
        ' ErrorFirmareDoc, so only the appended description tells them apart.
        Select Case _CodigoRespuesta
            Case eCodigoRespuesta.ErrorParametrosEntrada
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorParametrosEntrada)
            Case eCodigoRespuesta.ErroreDocEntrada
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErroreDocEntrada)
            Case eCodigoRespuesta.ErrorSolicitarTramite
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorSolicitarTramite)
            Case eCodigoRespuesta.ErroreDocRespuestaSolicitarTramite
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErroreDocSolicitarTramite)
            Case eCodigoRespuesta.SeleccionCertificadosCancelado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.SeleccionCertificadosCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorSeleccionCertificados
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorSeleccionCertificados)
            Case eCodigoRespuesta.ConfirmacionEnvioCancelado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ConfirmacionEnvioCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorConfirmacionEnvio
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorConfirmacionEnvio)
            Case eCodigoRespuesta.FirmareDocCancelada
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ProcesoDeFirmaCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorFirmareDocOtro
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorFirmareDoc)
            Case eCodigoRespuesta.ErrorFirmareDocSolicitarTimeStamp
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorFirmareDoc)
            Case eCodigoRespuesta.ErrorFirmareDocMemoriaInsuficiente
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorFirmareDoc)
            Case eCodigoRespuesta.ErrorEnviarTramite
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorEnviarTramite)
            Case eCodigoRespuesta.EnviarTramiteCancelado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ProcesoDeEnvioTramiteCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorGenerarZip
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorGenerarZip)
            Case eCodigoRespuesta.GenerarZipCancelado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ProcesoDeGeneracionZIPCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorNoContemplado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.Excepcion)
            Case eCodigoRespuesta.ErrorProcesarRespuestaEnvioTramiteCorrecto
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorEnRespuestaEnvioTramite)
            Case eCodigoRespuesta.ErrorEnvioTramiteCorrectoSinNE
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.EnvioCorrectoSinObtenerNE)
            Case eCodigoRespuesta.ErrorTamanioMaximoSuperado
                ' arg1 and arg2 are passed to the message lookup only for this code and are
                ' ignored for every other code.
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorTamanioMaximoEnvioSuperado, arg1, arg2)
            Case eCodigoRespuesta.ExtraerZipCancelado
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ProcesoDeExtraccionZIPCanceladoPorElUsuario)
            Case eCodigoRespuesta.ErrorExtraerZip
                codmensaje = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorExtraerZip)
            ' This code, and any code not listed, leaves codmensaje empty, so the description
            ' below is stored exactly as the caller passed it.
            Case eCodigoRespuesta.ErrorFirmaEnvio
                'El codigo de respuesta se establece cuando se trata de Firmar
        End Select
        ' For ErrorGenerarZip with description "disco lleno" the result is the localized
        ' ErrorGenerarZip text followed by ": disco lleno". With an empty description, the
        ' localized text alone is stored.
        If Formato.ValorNulo(codmensaje) = False Then
            _DescripcionRespuesta = codmensaje
            If Formato.ValorNulo(descripcion) = False Then
                _DescripcionRespuesta &= ": " & descripcion
            End If
        Else
            _DescripcionRespuesta = descripcion
        End If

        ' The log line shows the code both as a number and as its enum name, followed by the final
        ' description.
        MGeneral.Log(cLog.enumNivelLog.Normal, "_CodigoRespuesta: " & _CodigoRespuesta & "-" & _CodigoRespuesta.ToString & ", _DescripcionRespuesta: " & _DescripcionRespuesta)
    End Sub


    ''' <summary>
    ''' Returns the 0-based position of the first presenter whose COD_ACCESONIF equals the argument,
    ''' or -1 if none does. It searches MGeneral.Tramite's list and throws if that list is still
    ''' Nothing.
    ''' </summary>
    Public Function DameIndiceIdentificacionPresentantePorCodAccesoNif(ByVal pCOD_ACCESONIF As String) As Integer
        For cont As Integer = 0 To MGeneral.Tramite.Lista_Identificacion_Presentante.Count - 1
            If pCOD_ACCESONIF = MGeneral.Tramite.Lista_Identificacion_Presentante(cont).COD_ACCESONIF Then
                Return cont
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Same search over MGeneral.Tramite's billing list. The first match wins when keys are
    ''' repeated, and -1 means no match.
    ''' </summary>
    Public Function DameIndiceDatosFacturacionPorCodAccesoNif(ByVal pCOD_ACCESONIF As String) As Integer
        For cont As Integer = 0 To MGeneral.Tramite.Lista_Datos_Facturacion.Count - 1
            If pCOD_ACCESONIF = MGeneral.Tramite.Lista_Datos_Facturacion(cont).COD_ACCESONIF Then
                Return cont
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Matches on CIFSociedad instead of COD_ACCESONIF, with the same first-match and -1 rules and
    ''' the same shared list.
    ''' </summary>
    Public Function DameIndiceDatosFacturacionPorCIFSociedad(ByVal pCIFSociedad As String) As Integer
        For cont As Integer = 0 To MGeneral.Tramite.Lista_Datos_Facturacion.Count - 1
            If pCIFSociedad = MGeneral.Tramite.Lista_Datos_Facturacion(cont).CIFSociedad Then
                Return cont
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Estimates how long to wait for the service's answer from the file size. The result is at
    ''' least the configured minimum. It also returns the file size plus one mebibyte per second of
    ''' waiting, for the caller to use as a combined size.
    ''' </summary>
    Public Sub EstimarEsperaRespuesta(ByVal BytesFichero As Long, ByRef SegundosEsperaRespuesta As Integer, ByRef BytesFicheroConEsperaRespuesta As Long)
        ' Bytes are converted to mebibytes as a Double, so 5,242,880 bytes gives exactly 5.
        Dim mbFichero As Double = BytesFichero / 1024 / 1024
        ' Assigning the Double product to an Integer rounds it; for example, 5 MB at a ratio of 10
        ' gives 50 seconds.
        SegundosEsperaRespuesta = mbFichero * MGeneral.Configuracion.Servicio.RatioSegundosMegaByteEsperaRespuesta 'time espera min por megabytes (segundos)
        ' Small files are raised to the configured minimum. With a minimum of 60, the 50 seconds
        ' above become 60.
        If SegundosEsperaRespuesta < MGeneral.Configuracion.Servicio.SegundosMinimosEsperaRespuesta Then
            SegundosEsperaRespuesta = MGeneral.Configuracion.Servicio.SegundosMinimosEsperaRespuesta
        End If
        ' Continuing the example: 5,242,880 + 60 × 1,048,576 = 68,157,440. The product is computed
        ' as Integer, so 2048 seconds or more overflow and throw OverflowException unless overflow
        ' checks are off.
        BytesFicheroConEsperaRespuesta = BytesFichero + (SegundosEsperaRespuesta * 1024 * 1024)
    End Sub

End Class
