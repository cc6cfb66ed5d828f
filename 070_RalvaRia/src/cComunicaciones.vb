' Posts requests to a remote service with a client certificate attached, and reports each outcome
' through private fields read by the public properties instead of by thrown exceptions.
' SolicitarTramite and SelladoDeTiempo build the base URL, with a non-empty development override
' taking precedence. They then build name/value pairs and go through LlamadaServidorHttpClient,
' which url-encodes the pairs, blocks on the POST and sets _CodError and _DesError. The async
' multipart method streams a zip file with progress callbacks and cancellation, and hands any
' non-success reply to GestionarHttpResponseMessage. That method reloads the resend configuration
' and classifies the failure as retryable or not. Callers read CodigoRespuesta, DescripcionError
' and EnvioReintentable after a call and before the next one, because the next call overwrites
' them.
Imports System.Net
Imports System.Net.Http
Imports System.Security.Cryptography.X509Certificates
Imports System.Text.RegularExpressions
Imports System.Threading
Imports RalvaRia.Util

''' <summary>
''' Results of the latest call live in instance fields, so two calls running at the same time on one
''' instance would overwrite each other's codes, messages and response text.
''' </summary>
Friend Class cComunicaciones
    Implements IDisposable
#Region "CONSTRUCTOR"
    ''' <summary>
    ''' The certificate is only stored here. Each call later adds it to a fresh WebRequestHandler so
    ''' the server can authenticate the client during the TLS handshake.
    ''' </summary>
    Public Sub New(ByVal Certificate2 As X509Certificate2)
        _certificate2 = Certificate2
    End Sub
#End Region

    ''' <summary>
    ''' Values stored in _CodError. ExcepcionWeb is set for a non-success HTTP status. ExcepcionOtra
    ''' is set both for caught exceptions and for a successful reply with an empty body.
    ''' </summary>
    Public Enum eCodigoRespuesta As Integer
        Correcto = 0                'OK
        EnvioCancelado = 1          'Se ha cancelado el envío de información
        ExcepcionHttp = 2           'Se ha producido una excepción del tipo: WebException
        ExcepcionWeb = 3            'Se ha devuelto un status http distinto de OK
        ExcepcionOtra = 4           'Se ha producido una excepción del tipo: Exception
    End Enum

    ''' <summary>
    ''' Only Correcto means the string returned by the last call, or CadenaRespuesta, holds a usable
    ''' reply.
    ''' </summary>
    Public ReadOnly Property CodigoRespuesta As eCodigoRespuesta
        Get
            Return _CodError
        End Get
    End Property
    ''' <summary>
    ''' Set only by the multipart upload methods; the form-encoded calls return their reply directly
    ''' instead.
    ''' </summary>
    Public ReadOnly Property CadenaRespuesta As String
        Get
            Return _cadenarespuesta
        End Get
    End Property
    ''' <summary>
    ''' Starts as NoActivo and changes only on file-upload paths, through
    ''' GestionarHttpResponseMessage or a successful async upload.
    ''' </summary>
    Public ReadOnly Property EnvioReintentable As FirmaEnvio.eEnvioReintentable
        Get
            Return _envioreintentable
        End Get
    End Property
    ''' <summary>
    ''' In the async upload this turns True as soon as progress reports every byte sent, even if the
    ''' server then rejects the file. In the synchronous version it turns True once PostAsync has
    ''' returned, whatever the status.
    ''' </summary>
    Public ReadOnly Property SeHaCompletadoElEnvioDelFichero As Boolean
        Get
            Return _sehacompletadoelenviodelfichero
        End Get
    End Property


    ''' <summary>
    ''' A name/value pair. The list order is the send order. In form-encoded calls a repeated name
    ''' makes Dictionary.Add throw, which ends as ExcepcionOtra. Multipart calls accept repeated
    ''' names.
    ''' </summary>
    Public Class ClasParametro
        Private _nombreParametro As String
        Private _valorParametro As String

        Public Sub New(nombre As String, valor As String)
            _nombreParametro = nombre
            _valorParametro = valor
        End Sub
        Public Property NombreParametro As String
            Get
                Return _nombreParametro
            End Get
            Set(value As String)
                _nombreParametro = value
            End Set
        End Property
        Public Property ValorParametro As String
            Get
                Return _valorParametro
            End Get
            Set(value As String)
                _valorParametro = value
            End Set
        End Property
    End Class

#Region "CLASE DISPOSE"
    ''' <summary>
    ''' Standard dispose pattern: it only marks the instance as disposed and does not dispose the
    ''' stored certificate.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            Me.disposed = True
        End If
    End Sub

    Private disposed As Boolean = False
#End Region


#Region "LLAMADAS SERVER"
    ''' <summary>
    ''' Appended directly to the resolved base URL with no separator added, so the base URL and
    ''' these paths must join into a valid address.
    ''' </summary>
    Private Const SOLICITUD_TRAMITE As String = "/solicitar-tramite"
    Private Const SELLO_TIEMPO As String = "/sello-tiempo"
    Private Const ENVIAR_TRAMITE As String = "/enviar-tramite"

#Region "SOLICITUD TRAMITE"
    ''' <summary>
    ''' Returns True and sets XMLeDoc to the response body only on success. On failure XMLeDoc is
    ''' left untouched, and DescripcionError carries the reason.
    ''' </summary>
    Public Function SolicitarTramite(ByVal CodigoAplicacion As String, ByVal VersionAplicacion As String, ByVal TipoSolicitud As String, ByRef XMLeDoc As String) As Boolean
        Dim ret As Boolean
        Dim respuesta As String

        ' The description is cleared here because the successful path of LlamadaServidorHttpClient
        ' never clears it, so an old message could otherwise appear next to a Correcto code.
        _CodError = eCodigoRespuesta.Correcto
        _DesError = String.Empty

        Dim listaParametros As New List(Of ClasParametro)
        Dim url As String = MGeneral.Configuracion.Servicio.UrlBase

        ' The development override wins whenever Util.Formato.ValorNulo does not consider it
        ' empty.
        If Not Util.Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarUrlBase) Then
            url = MGeneral.Configuracion.Desarrollo.ForzarUrlBase
        End If

        listaParametros.Add(New ClasParametro(kSolTra_codigoAplicacion, CodigoAplicacion))
        listaParametros.Add(New ClasParametro(kSolTra_versionAplicacion, VersionAplicacion))
        listaParametros.Add(New ClasParametro(kSolTra_tipoSolicitud, TipoSolicitud))

        ' LlamadaServidorHttpClient does not throw; it reports failure through _CodError, which is
        ' why the code is tested afterwards rather than caught.
        respuesta = LlamadaServidorHttpClient(url & SOLICITUD_TRAMITE, listaParametros)

        If _CodError <> eCodigoRespuesta.Correcto Then
            ret = False
            Return ret
        End If

        XMLeDoc = respuesta

        Return True
    End Function
    Private Const kSolTra_codigoAplicacion As String = "codigoAplicacion"
    Private Const kSolTra_versionAplicacion As String = "versionAplicacion"
    Private Const kSolTra_tipoSolicitud As String = "tipoSolicitud"
#End Region

#Region "ENVIAR TRAMITE"
    Private Const kEnvTra_idTramite As String = "idTramite"
    Private Const kEnvTra_codAccesoNif As String = "codAccesoNif"
    Private Const kEnvTra_tipoRegistro As String = "tipoRegistro"
    Private Const kEnvTra_codigoRegistro As String = "codigoRegistro"
    Private Const kEnvTra_ip As String = "ip"
    Private Const kEnvTra_numEntrada As String = "numEntrada"
    Private Const kEnvTra_numeroDocumento As String = "numeroDocumento"
    Private Const kEnvTra_fechaDocumento As String = "fechaDocumento"
    Private Const kEnvTra_nombrePresentante As String = "nombrePresentante"
    Private Const kEnvTra_apellidosPresentante As String = "apellidosPresentante"
    Private Const kEnvTra_emailPresentante As String = "emailPresentante"
#End Region

#Region "SELLADO DE TIEMPO"
    ''' <summary>
    ''' Sends the procedure id, hash and algorithm name. Unlike SolicitarTramite, TimeStampToken is
    ''' always assigned, so on failure it receives an empty string.
    ''' </summary>
    Public Function SelladoDeTiempo(ByVal Id_Tramite As String, ByVal Hash As String, ByVal Algoritmo As String, ByRef TimeStampToken As String) As Boolean
        Dim ret As Boolean

        _CodError = eCodigoRespuesta.Correcto
        _DesError = String.Empty

        Dim url As String = MGeneral.Configuracion.Servicio.UrlBase
        If Not Util.Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarUrlBase) Then
            url = MGeneral.Configuracion.Desarrollo.ForzarUrlBase
        End If

        Dim listaParametros As New List(Of ClasParametro)
        listaParametros.Add(New ClasParametro("idTramite", Id_Tramite))
        listaParametros.Add(New ClasParametro(kSelTie_hash, Hash))
        listaParametros.Add(New ClasParametro(kSelTie_algoritmo, Algoritmo))

        TimeStampToken = LlamadaServidorHttpClient(url & SELLO_TIEMPO, listaParametros)

        If _CodError <> eCodigoRespuesta.Correcto Then
            ret = False
        Else
            ret = True
        End If

        Return ret
    End Function
    Private Const kSelTie_idTramite As String = "idTramite"
    Private Const kSelTie_hash As String = "hash"
    Private Const kSelTie_algoritmo As String = "algoritmo"
#End Region

    ''' <summary>
    ''' Logs the URL and every parameter value, builds a new handler and client per call, posts the
    ''' pairs as form-urlencoded content and blocks on .Result. It returns the body on success and
    ''' an empty string otherwise, with _CodError telling a bad status, an empty body and an
    ''' exception apart.
    ''' </summary>
    Private Function LlamadaServidorHttpClient(ByVal url As String, ByVal listaParametros As List(Of ClasParametro)) As String
        Try
            MGeneral.Log(cLog.enumNivelLog.Normal, "url: " & url & ", " & ListaParametrosACadena(listaParametros))

            Dim respuesta As String = ""
            Dim handler = New WebRequestHandler()
            handler.ClientCertificates.Add(_certificate2)

            Using client = New HttpClient(handler)
                Dim dic As New Dictionary(Of String, String)
                For Each prm As ClasParametro In listaParametros
                    ' A duplicate parameter name throws ArgumentException here, which the Catch
                    ' below turns into ExcepcionOtra with the exception's message.
                    dic.Add(prm.NombreParametro, prm.ValorParametro)
                Next
                Using content As FormUrlEncodedContent = New FormUrlEncodedContent(dic)
                    ' .Result blocks the calling thread and wraps network failures in
                    ' AggregateException, so the Catch stores the aggregate's general message
                    ' rather than the inner one.
                    Dim response As HttpResponseMessage = client.PostAsync(url, content).Result
                    If response.IsSuccessStatusCode Then
                        Dim responseStream As IO.Stream = response.Content.ReadAsStreamAsync().Result
                        ' The body is always decoded as UTF-8 here, unlike the error path, which
                        ' honours the declared charset.
                        respuesta = New IO.StreamReader(responseStream, System.Text.Encoding.UTF8).ReadToEnd()
                    Else
                        ' False skips the resend configuration and retry classification; only the
                        ' status and error body go into _DesError.
                        GestionarHttpResponseMessage(response, False)
                        Return String.Empty
                    End If
                End Using
            End Using

            ' A successful status with an empty body is still treated as a failure and given the
            ' localized no-content message.
            If respuesta = "" Then
                _CodError = eCodigoRespuesta.ExcepcionOtra
                _DesError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.RespuestaDelServicioSinContenido, Nothing, Nothing, Nothing)
                Return String.Empty
            End If

            _CodError = eCodigoRespuesta.Correcto
            Return respuesta

        Catch ex As Exception
            _CodError = eCodigoRespuesta.ExcepcionOtra
            _DesError = ex.Message
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' Synchronous multipart upload without progress or cancellation. There is no Try, so network
    ''' and file errors reach the caller. On a non-success status it returns an empty string after
    ''' GestionarHttpResponseMessage has classified the failure.
    ''' </summary>
    Public Function LlamadaServidorMultiPartHttpCLientOld(ByVal url As String, ByVal listaParametros As List(Of ClasParametro), ByVal pathficherozip As String) As String
        _sehacompletadoelenviodelfichero = False

        Dim respuesta As String

        Dim handler = New WebRequestHandler()
        handler.ClientCertificates.Add(_certificate2)

        Using client = New HttpClient(handler)
            ' The configured milliseconds cover the whole request, including the time spent
            ' uploading the file.
            client.Timeout = TimeSpan.FromMilliseconds(MGeneral.Configuracion.Servicio.MiliSegundosTimeOutMultipartTotal)
            Using multiPartContent As New MultipartFormDataContent()
                For Each prm As ClasParametro In listaParametros
                    ' Each parameter becomes its own text form field named after the parameter.
                    multiPartContent.Add(New StringContent(prm.ValorParametro), prm.NombreParametro)
                Next
                Using fileStreamContent = New IO.FileStream(pathficherozip, IO.FileMode.Open, IO.FileAccess.Read)
                    ' The file goes in a part named "zip" that carries the file's own name, for
                    ' example "datos.zip" from a full path ending in that name.
                    multiPartContent.Add(New StreamContent(fileStreamContent), "zip", IO.Path.GetFileName(pathficherozip))
                    Dim response As HttpResponseMessage = client.PostAsync(url, multiPartContent).Result

                    _sehacompletadoelenviodelfichero = True

                    If response.IsSuccessStatusCode Then
                        Dim responseStream As IO.Stream = response.Content.ReadAsStreamAsync().Result
                        respuesta = New IO.StreamReader(responseStream, System.Text.Encoding.UTF8).ReadToEnd()
                        _cadenarespuesta = respuesta
                    Else
                        GestionarHttpResponseMessage(response, True)
                        Return String.Empty
                    End If
                End Using
            End Using
        End Using

        _CodError = eCodigoRespuesta.Correcto
        Return respuesta
    End Function

    ''' <summary>
    ''' Joins pairs as "name: value" separated by ", ". For example, two pairs give
    ''' "codigoAplicacion: A, tipoSolicitud: T", and an empty list gives "".
    ''' </summary>
    Private Function ListaParametrosACadena(ByVal listaParametros As List(Of ClasParametro)) As String
        Dim ret As String = ""
        For Each prm As ClasParametro In listaParametros
            If ret <> "" Then ret += ", "
            ret += prm.NombreParametro & ": " & prm.ValorParametro
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Matches the RemoteCertificateValidationCallback signature and accepts a server certificate
    ''' only when the platform reported no SSL policy errors.
    ''' </summary>
    Private Function ValidateServerCertificate(ByVal sender As Object,
                                               ByVal certificate As X509Certificate, ByVal chain As X509Chain,
                                               ByVal policyErrors As Net.Security.SslPolicyErrors) As Boolean
        Return policyErrors = Net.Security.SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Sets ExcepcionWeb and builds a "code-Name: body" description. For file uploads it also
    ''' reloads the resend configuration, treats the known already-sent message as success, and
    ''' classifies the failure as retryable. Any exception is swallowed, leaving whatever was set up
    ''' to that point.
    ''' </summary>
    Private Sub GestionarHttpResponseMessage(ByVal Response As HttpResponseMessage, EsEnEnvioFichero As Boolean)
        Try
            If EsEnEnvioFichero Then
                ' The configuration is reloaded on every failed upload, so changes in the remote
                ' XML apply without a restart. The reload also sets _envioreintentableactivo,
                ' which is tested further down.
                CargarConfiguracionErrores()
                _envioreintentable = FirmaEnvio.eEnvioReintentable.NoActivo
            End If

            _CodError = eCodigoRespuesta.ExcepcionWeb

            ' The raw body is stored first so that, if the charset-based re-read below throws, the
            ' swallowing Catch still leaves a usable message. On success it is replaced at the
            ' later assignment.
            _DesError = Response.StatusCode.ToString & ": " & Response.Content.ReadAsStringAsync().Result

            MGeneral.Log(cLog.enumNivelLog.ErrorControlado, "_DesError: " & _DesError)

            'NO se obtiene un status web correcto
            Dim cadenaerror As String = ""
            ' The body is read a second time. This works because PostAsync buffers the response
            ' content by default.
            Using stream As IO.Stream = Response.Content.ReadAsStreamAsync().Result
                ' The body is decoded with the charset declared in Content-Type, and with UTF-8
                ' only when none is declared.
                Using reader As New IO.StreamReader(stream, If(Response.Content.Headers.ContentType Is Nothing OrElse String.IsNullOrEmpty(Response.Content.Headers.ContentType.CharSet), System.Text.Encoding.UTF8, System.Text.Encoding.GetEncoding(Response.Content.Headers.ContentType.CharSet)))
                    cadenaerror = reader.ReadToEnd()
                End Using
            End Using
            ' Only text/html bodies are stripped. For example, "<h1>Error &amp; fallo</h1>"
            ' becomes "Error & fallo".
            If Response.Content.Headers.ContentType IsNot Nothing AndAlso Response.Content.Headers.ContentType.MediaType = "text/html" Then
                cadenaerror = ConvertHtmlToPlainTextBasic(cadenaerror)
            End If

            ' For example, a 503 reply with text "Mantenimiento" gives "503-ServiceUnavailable:
            ' Mantenimiento".
            _DesError = CStr(CInt(Response.StatusCode)) & "-" & Response.StatusCode.ToString & ": " & cadenaerror

            MGeneral.Log(cLog.enumNivelLog.ErrorControlado, "_DesError: " & _DesError)

            ' Non-upload calls stop here, with no already-sent check and no retry classification.
            If Not EsEnEnvioFichero Then Exit Sub

            ' Exact comparison against the stripped body. Any extra text or different spacing
            ' makes the match fail, and the reply then stays ExcepcionWeb.
            If cadenaerror = kRespuestaCuandoElEnvioConstaComoCorrecto Then
                _CodError = eCodigoRespuesta.Correcto
                Exit Sub
            End If

            ' -1 marks that no numeric code was found. For example, "1234: texto" has its colon at
            ' index 4 and gives 1234. "Error: x" is not numeric and stays -1. A colon at index 0
            ' is ignored because of the > 0 test.
            Dim codigoerror As Integer = -1

            Dim posdospuntos As Integer = cadenaerror.IndexOf(":")
            If posdospuntos > 0 Then
                Dim scodigoerror As String = cadenaerror.Substring(0, posdospuntos)
                If IsNumeric(scodigoerror) Then
                    codigoerror = Convert.ToInt32(scodigoerror)
                End If
            End If

            ' With resending disabled in the configuration, EnvioReintentable stays NoActivo, as
            ' set at the start of this method.
            If _envioreintentableactivo Then
                ' A parsed code always yields Reintentable or NoReintentable. Without one, only a
                ' listed HTTP status yields Reintentable, and any other status leaves NoActivo.
                If codigoerror <> -1 Then
                    'Revisamos si el codigo de error eDoc es reintentable o no.
                    If EsErroreDocReintentable(codigoerror) Then
                        _envioreintentable = FirmaEnvio.eEnvioReintentable.Reintentable
                    Else
                        _envioreintentable = FirmaEnvio.eEnvioReintentable.NoReintentable
                    End If
                Else
                    'Revisamos si el código de error de Http es reintentable o no.
                    If EsErrorHttpReintentable(Response.StatusCode) Then
                        _envioreintentable = FirmaEnvio.eEnvioReintentable.Reintentable
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Tags are removed before entities are decoded, so encoded text such as "&amp;lt;b&amp;gt;"
    ''' survives as literal "&lt;b&gt;". Runs of whitespace then collapse to single spaces, for
    ''' example "&lt;p&gt;A\n\n  B&lt;/p&gt;" becomes "A B".
    ''' </summary>
    Private Function ConvertHtmlToPlainTextBasic(ByVal html As String) As String
        Return Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", String.Empty)), "\s+", " ").Trim()
    End Function
#End Region

#Region "REPORTAR ERRORES"
    ''' <summary>
    ''' Resets the flags and lists, then loads XML either from an HTTP(S) URL (10 s timeout, cache
    ''' bypassed) or from a file path. It reads the settings under /Configuracion/&lt;application
    ''' code&gt;. Any failure leaves resending disabled unless the flag was already set before the
    ''' failure.
    ''' </summary>
    Private Sub CargarConfiguracionErrores()
        Try
            _envioreintentableactivo = False
            _reportarerrores = False

            Dim urlbase As String = MGeneral.Configuracion.Servicio.UrlXmlReenvio
            If Not Util.Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarUrlXmlReenvio) Then
                urlbase = MGeneral.Configuracion.Desarrollo.ForzarUrlXmlReenvio
            End If

            Dim doc As Xml.XmlDocument = Nothing
            ' The lists are recreated before loading, so a failed load normally leaves them empty
            ' rather than Nothing for the lookup functions.
            _listaerroreshttpreintentables = New List(Of Integer)
            _listaerroresedocreintentables = New List(Of Integer)

            ' ToUpper makes the test case-insensitive, and the "HTTP" prefix also matches "https"
            ' addresses.
            If urlbase.ToUpper.StartsWith("HTTP") Then
                Try
                    Dim requestHTTP As WebRequest
                    requestHTTP = WebRequest.Create(urlbase)
                    requestHTTP.Timeout = 10000
                    requestHTTP.CachePolicy = New Cache.RequestCachePolicy(Cache.RequestCacheLevel.NoCacheNoStore)
                    Using responseStream As IO.Stream = requestHTTP.GetResponse().GetResponseStream()
                        Using reader = New IO.StreamReader(responseStream, System.Text.Encoding.GetEncoding("UTF-8"))
                            doc = New Xml.XmlDocument
                            ' With no resolver, the document does not fetch external DTDs or
                            ' entities while loading.
                            doc.XmlResolver = Nothing
                            doc.Load(reader)
                        End Using
                    End Using
                Catch ex As Exception
                    ' A download failure ends loading with resending disabled and both lists
                    ' empty.
                    Exit Sub
                End Try
            Else
                doc = New Xml.XmlDocument
                doc.XmlResolver = Nothing
                ' Any value that does not start with HTTP is handed to XmlDocument.Load as a path.
                doc.Load(urlbase)
            End If

            If doc Is Nothing Then Exit Sub

            ' For example, a code "APP1" makes the resend flag path
            ' "/Configuracion/APP1/ReenvioActivo".
            Dim xpath As String = "/Configuracion/" & _codigoaplicacion

            Dim node As Xml.XmlNode

            Dim xpathnode As String
            xpathnode = xpath & "/ReportarErrores"
            node = doc.SelectSingleNode(xpathnode)
            If Not node Is Nothing Then
                ' Convert.ToBoolean accepts "True" or "False" in any case. Other text throws, and
                ' the outer Catch then abandons the rest of the loading.
                If Convert.ToBoolean(node.InnerText) Then
                    _reportarerrores = True
                End If
            End If

            'PARA NO COGER NUNCA EL VALOR DEL XML ALOJADO EN EL FTP SE FUERZA QUE REPORTARERRORRES SEA FALSE
            _reportarerrores = False

            xpathnode = xpath & "/ReenvioActivo"
            node = doc.SelectSingleNode(xpathnode)
            ' A missing or false ReenvioActivo node leaves resending disabled and both lists
            ' empty.
            If node Is Nothing Then Exit Sub
            If Not Convert.ToBoolean(node.InnerText) Then Exit Sub

            ' The flag is set before the codes are read, so a non-numeric code later on leaves
            ' resending active with the lists only partly filled.
            _envioreintentableactivo = True

            'Códigos de error HttpStatus 
            Dim nodelist As Xml.XmlNodeList
            xpathnode = xpath & "/ErroresHttpReintentables/Codigo"
            nodelist = doc.SelectNodes(xpathnode)
            For Each node In nodelist
                ' Each Codigo element must hold an integer; for example, <Codigo>503</Codigo> adds
                ' 503.
                _listaerroreshttpreintentables.Add(Convert.ToInt32(node.InnerText))
            Next

            'Códigos de error eDoc
            xpathnode = xpath & "/ErroreseDocReintentables/Codigo"
            nodelist = doc.SelectNodes(xpathnode)
            For Each node In nodelist
                _listaerroresedocreintentables.Add(Convert.ToInt32(node.InnerText))
            Next


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Linear search over the loaded codes, comparing the status as an integer; for example,
    ''' ServiceUnavailable compares as 503.
    ''' </summary>
    Private Function EsErrorHttpReintentable(ByVal StatusCode As HttpStatusCode) As Boolean
        For Each codigo As Integer In _listaerroreshttpreintentables
            If codigo = Convert.ToInt32(CInt(StatusCode)) Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Same linear search over the application error codes parsed from the body's leading number.
    ''' </summary>
    Private Function EsErroreDocReintentable(ByVal CodigoErroreDoc As Integer) As Boolean
        For Each codigo As Integer In _listaerroresedocreintentables
            If codigo = CodigoErroreDoc Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' Does nothing unless _reportarerrores is set. Otherwise it writes an XML report to a
    ''' temporary file named application_date_time_id.xml, sends it by FTP when the target starts
    ''' with FTP or copies it into a directory otherwise, and deletes the temporary file in Finally.
    ''' </summary>
    Private Sub ReportarExcepcion(ByVal ex As Exception, CadenaError As String, ByVal StatusWeb As String, ByVal StatusHttp As String, ByVal StatuseDoc As String)

        Dim PathFichero As String = ""
        Try
            If Not _reportarerrores Then Exit Sub

            Dim baseurl As String = MGeneral.Configuracion.Servicio.UrlReportarErrores
            If Not Util.Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarUrlReportarErrores) Then
                baseurl = MGeneral.Configuracion.Desarrollo.ForzarUrlReportarErrores
            End If

            'PARA EL FTP NO SE PUEDE USAR BASE64
            Dim usuarioftp As String = "<FTP_USER>"
            Dim passwordftp As String = "<FTP_PASSWORD>"

            Dim xml As String
            xml = "<?xml version=""1.0"" encoding=""UTF-8""?>" & Environment.NewLine
            xml += "<Excepcion>" & Environment.NewLine
            xml += ControlChars.Tab & "<CodigoAplicacion>" & _codigoaplicacion & "</CodigoAplicacion>" & Environment.NewLine
            xml += ControlChars.Tab & "<StatusWeb>" & StatusWeb & "</StatusWeb>" & Environment.NewLine
            xml += ControlChars.Tab & "<StatusHttp>" & StatusHttp & "</StatusHttp>" & Environment.NewLine
            xml += ControlChars.Tab & "<StatuseDoc>" & StatuseDoc & "</StatuseDoc>" & Environment.NewLine
            ' The detail goes inside CDATA so markup in the error text does not need escaping.
            xml += ControlChars.Tab & "<Detalle><![CDATA[" & CadenaError & "]]></Detalle>" & Environment.NewLine
            xml += ControlChars.Tab & "<Message>" & ex.Message & "</Message>" & Environment.NewLine
            If Not ex.InnerException Is Nothing Then
                xml += ControlChars.Tab & "<MessageInnerException>" & ex.InnerException.Message & "</MessageInnerException>" & Environment.NewLine
            End If
            xml += "</Excepcion>" & Environment.NewLine

            Dim NombreFichero As String = _codigoaplicacion & "_" & Now.ToString("yyyyMMdd") & "_" & Now.ToString("hhmmss") & "_" & _idtramite & ".xml"
            PathFichero = IO.Path.GetTempPath & NombreFichero
            ' Any leftover file with the same name is removed before writing, and the Finally
            ' block removes the file again once the upload is done.
            BorraFichero(PathFichero)
            IO.File.WriteAllText(PathFichero, xml, System.Text.Encoding.UTF8)

            If baseurl.ToUpper.StartsWith("FTP") Then
                If Not baseurl.EndsWith("/") Then baseurl += "/"
                baseurl += IO.Path.GetFileName(PathFichero)
                Dim requesthFTP As System.Net.FtpWebRequest
                requesthFTP = CType(WebRequest.Create(baseurl), FtpWebRequest)
                requesthFTP.Credentials = New NetworkCredential(usuarioftp, passwordftp)
                requesthFTP.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim buffer() As Byte = IO.File.ReadAllBytes(PathFichero)
                Dim requestStream As IO.Stream = requesthFTP.GetRequestStream()
                requestStream.Write(buffer, 0, buffer.Length)
                requestStream.Close()
                requestStream.Dispose()
            Else
                ' A non-FTP target is treated as a directory path. Only WebException is caught, so
                ' IO errors from Copy reach the caller after Finally has deleted the temporary
                ' file.
                IO.File.Copy(PathFichero, baseurl & "\" & IO.Path.GetFileName(PathFichero))
            End If

            Exit Sub

        Catch ex2 As WebException
            Exit Sub
        Finally
            BorraFichero(PathFichero)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the application's section in the resend XML and prefixes report file names.
    ''' </summary>
    Private _codigoaplicacion As String = ""
    Private _idtramite As String = ""
#End Region

#Region "ATRIBUTOS PRIVADOS"
    ''' <summary>
    ''' Code and raw message of the latest call. DescripcionError exposes the message only after
    ''' escaping.
    ''' </summary>
    Private _CodError As eCodigoRespuesta
    Private _DesError As String

    Private _certificate2 As X509Certificate2

    Private _cadenarespuesta As String

    Private _sehacompletadoelenviodelfichero As Boolean = False

    Private _reportarerrores As Boolean = False
    Private _envioreintentableactivo As Boolean = False
    ''' <summary>
    ''' NoActivo until an upload failure is classified.
    ''' </summary>
    Private _envioreintentable As FirmaEnvio.eEnvioReintentable = FirmaEnvio.eEnvioReintentable.NoActivo
    Private _listaerroreshttpreintentables As List(Of Integer) = Nothing
    Private _listaerroresedocreintentables As List(Of Integer) = Nothing
#End Region

#Region "PROPIEDADES PUBLICAS"
    ''' <summary>
    ''' Every read passes _DesError through EscaparCaracteres. Control characters are dropped and
    ''' XML special characters escaped, and Nothing gives "".
    ''' </summary>
    Public ReadOnly Property DescripcionError As String
        Get
            Return EscaparCaracteres(_DesError)
        End Get
    End Property
#End Region

#Region "CONSTANTES"
    ''' <summary>
    ''' Compared verbatim with the stripped error body to recognise an upload the server already
    ''' accepted.
    ''' </summary>
    Private Const kRespuestaCuandoElEnvioConstaComoCorrecto As String = "El envío que está intentando realizar ya se llevó a cabo con éxito"
#End Region



#Region "FUNCIONES PRIVADAS"
    ''' <summary>
    ''' Nothing gives "", and whitespace-only text comes back unchanged. Otherwise characters with
    ''' codes 0–31 or 127 are dropped, and the five XML special characters are then replaced by
    ''' entities.
    ''' </summary>
    Private Function EscaparCaracteres(ByVal Texto As String) As String
        If Texto Is Nothing Then Return ""

        Dim caraceteresaescapar(,) As String = {{"&", "&amp;"}, {"<", "&lt;"}, {">", "&gt;"}, {"""", "&quot;"}, {"'", "&apos;"}}

        EscaparCaracteres = Texto
        ' The return value was preset to Texto, so text such as "\r\n" comes back as is, control
        ' characters included.
        If Texto.Trim.Length = 0 Then Exit Function

        Dim car As String
        Dim okcaracter As Boolean

        Dim ret As String = String.Empty
        For i As Integer = 0 To Texto.Length - 1
            car = Texto.Substring(i, 1)
            Dim codigo As Integer = Asc(car)
            okcaracter = True
            ' Line breaks and tabs are removed without being replaced, for example "a\r\nb"
            ' becomes "ab".
            If codigo <= 31 Then okcaracter = False
            If codigo = 127 Then okcaracter = False
            If okcaracter Then ret += car
        Next
        ' & is replaced first so the entities added afterwards are not escaped twice. For example,
        ' "A<B" becomes "A&lt;B" and "A & B" becomes "A &amp; B".
        For i As Integer = 0 To caraceteresaescapar.GetUpperBound(0)
            ret = ret.Replace(caraceteresaescapar(i, 0), caraceteresaescapar(i, 1))
        Next

        Return ret
    End Function
    ''' <summary>
    ''' Best-effort delete: a missing file or any error is ignored, so cleanup never interrupts the
    ''' caller.
    ''' </summary>
    Private Sub BorraFichero(ByVal PathFichero As String)
        Try
            If IO.File.Exists(PathFichero) Then IO.File.Delete(PathFichero)
        Catch
        End Try
    End Sub
#End Region

#Region "Llamada servidor ASYNC"
    ''' <summary>
    ''' A successful upload sets _CodError to Correcto, and the server's reply is left in
    ''' CadenaRespuesta.
    ''' </summary>
    Friend Async Function LlamadaServidorMultiPartHttpCLient(url As String, listaParametros As List(Of ClasParametro), pathficherozip As String, Progreso As frmProgreso, CancellationTokenSource As CancellationTokenSource) As Task
        ' Reset so the flag reflects only this upload; the progress callback sets it again.
        _sehacompletadoelenviodelfichero = False

        Dim respuesta As String

        Try
            ' Acts only while isUploading is True. It marks completion once bytesSent reaches
            ' totalBytes and asks the form to update. A False reply from UpdateUploadProgressUI
            ' cancels the token, which stops the POST and ends in the EnvioCancelado handler.
            Dim UploadHandler As Action(Of Long, Long, Boolean, Boolean) = Sub(bytesSent, totalBytes, isUploading, EsPrimerBloque)
                                                                               If isUploading Then
                                                                                   If bytesSent >= totalBytes Then
                                                                                       _sehacompletadoelenviodelfichero = True
                                                                                   End If

                                                                                   ' Progress can arrive on a worker thread. Invoke
                                                                                   ' runs the update on the form's thread and waits,
                                                                                   ' returning an Object, hence the CBool conversion.
                                                                                   If Progreso.InvokeRequired Then
                                                                                       If Not CBool(Progreso.Invoke(New Func(Of Boolean)(Function() Progreso.UpdateUploadProgressUI(bytesSent, totalBytes, _sehacompletadoelenviodelfichero, EsPrimerBloque)))) Then
                                                                                           If Not CancellationTokenSource Is Nothing Then
                                                                                               If Not CancellationTokenSource.IsCancellationRequested Then
                                                                                                   CancellationTokenSource.Cancel()
                                                                                               End If
                                                                                           End If
                                                                                       End If
                                                                                   Else
                                                                                       If Not Progreso.UpdateUploadProgressUI(bytesSent, totalBytes, _sehacompletadoelenviodelfichero, EsPrimerBloque) Then
                                                                                           If Not CancellationTokenSource Is Nothing Then
                                                                                               If Not CancellationTokenSource.IsCancellationRequested Then
                                                                                                   CancellationTokenSource.Cancel()
                                                                                               End If
                                                                                           End If
                                                                                       End If
                                                                                   End If
                                                                               End If
                                                                           End Sub

            Dim handler = New WebRequestHandler()

            handler.ClientCertificates.Add(_certificate2)

            Using client = New HttpClient(handler)
                ' The configured milliseconds cover the whole upload.
                client.Timeout = TimeSpan.FromMilliseconds(MGeneral.Configuracion.Servicio.MiliSegundosTimeOutMultipartTotal)

                Using multiPartContent As New MultipartFormDataContent()
                    For Each prm As ClasParametro In listaParametros
                        multiPartContent.Add(New StringContent(prm.ValorParametro), prm.NombreParametro)
                    Next

                    Using fileStreamContent = IO.File.OpenRead(pathficherozip)
                        Using streamContent = New StreamContent(fileStreamContent)
                            ' The file stream is wrapped so UploadHandler receives progress while
                            ' the content is sent and the same token can stop it.
                            Using progressContent = New ProgressReportingStreamContent(streamContent, UploadHandler, True, CancellationTokenSource.Token)
                                multiPartContent.Add(progressContent, "zip", IO.Path.GetFileName(pathficherozip))

                                Using response As HttpResponseMessage = Await client.PostAsync(url, multiPartContent, CancellationTokenSource.Token)

                                    If response.IsSuccessStatusCode Then
                                        ' Success clears the error and retry state left by an
                                        ' earlier failed attempt on this instance.
                                        _CodError = eCodigoRespuesta.Correcto
                                        _DesError = String.Empty
                                        _envioreintentable = FirmaEnvio.eEnvioReintentable.NoActivo
                                        Using responseStream As IO.Stream = response.Content.ReadAsStreamAsync().Result
                                            Using stream As New IO.StreamReader(responseStream, System.Text.Encoding.UTF8)
                                                respuesta = stream.ReadToEnd()
                                                _cadenarespuesta = respuesta
                                            End Using
                                        End Using
                                    Else
                                        ' The classification may still set Correcto when the body
                                        ' reports the upload as already done. CadenaRespuesta is
                                        ' cleared either way.
                                        GestionarHttpResponseMessage(response, True)
                                        _cadenarespuesta = ""
                                    End If
                                End Using
                            End Using
                        End Using
                    End Using
                End Using
            End Using

        Catch ex As TaskCanceledException
            ' HttpClient also reports its own timeout as TaskCanceledException, so a timed-out
            ' upload gets EnvioCancelado as well. _DesError is left as it was.
            _CodError = eCodigoRespuesta.EnvioCancelado
            _cadenarespuesta = ""

        Catch ex As Exception
            ' Any other failure, such as the file not opening, is reported as ExcepcionOtra with
            ' the exception's message.
            _CodError = eCodigoRespuesta.ExcepcionOtra
            _DesError = ex.Message
            _cadenarespuesta = ""

        End Try
    End Function
#End Region


End Class
