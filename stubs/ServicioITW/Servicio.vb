' Sustituto del servidor ITW de recepción de cuestionarios al que llama 039 (clsEnvioITW):
'  - GET de las páginas de acceso y de conexión (CompruebaAccesoCyrania, ConectarITWCyrania): 200 con una
'    página corta. Sin TLS no se pide ni se comprueba el certificado de cliente.
'  - POST SOAP (document/literal, espacio http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/) del
'    servicio srvFileTransfer: checkProcesses, checkUpload, upload, download y getFilesForDownload.
'    Los ficheros subidos se guardan en <carpeta>\<proceso>\ y de ahí se listan y se devuelven.
'  - Guarda la mitad privada (ClavePrivada.pfx, sin contraseña) de la clave propia del proyecto cuya mitad
'    pública es 039 PublicKey.bin; cada fichero de envío subido (.DAT/.ATT, cifrado RSA+AES por 050) se
'    descifra además en <carpeta>\<proceso>\descifrados\<fichero>.zip.
' Arranque: mono ServicioITW.exe <puerto> [carpeta] [procesos separados por comas]. Sólo escucha en 127.0.0.1.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml.Linq

''' <summary>
''' Requests are served one at a time on a background thread that Iniciar starts; Detener closes the
''' listener, which ends the loop either through IsListening or through the caught GetContext
''' failure. Atender answers any GET with a short HTML page. Any other method is read as a SOAP
''' envelope: the first Body element names the operation, and the reply element takes that name plus
''' "Response" before Sobre wraps it. Any exception while serving becomes a 500 SOAP Fault carrying
''' its message. Every per-process folder goes through CarpetaProceso, which rejects empty names or
''' invalid file-name characters and creates the folder on demand. The key from ClavePrivada.pfx is
''' loaded once in the constructor, so a missing or unreadable file makes construction throw.
''' </summary>
Public Class Servicio
    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Ns As XNamespace = "http://v01.filetransfer.ws.itw_www.garmenix.cyrania.es/"

    Private ReadOnly _oyente As New HttpListener
    Private ReadOnly _carpeta As String
    Private ReadOnly _procesos As String()
    Private ReadOnly _clave As X509Certificate2

    Public Sub New(ByVal puerto As Integer, ByVal carpeta As String, ByVal procesos As String())
        _carpeta = carpeta
        _procesos = procesos
        _clave = New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ClavePrivada.pfx"), "", X509KeyStorageFlags.Exportable)
        Directory.CreateDirectory(carpeta)
        _oyente.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
    End Sub

    Public Sub Iniciar()
        _oyente.Start()
        Dim hilo As New Threading.Thread(AddressOf Escuchar) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub Detener()
        _oyente.Close()
    End Sub

    Private Sub Escuchar()
        While _oyente.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = _oyente.GetContext()
            Catch
                Return
            End Try
            Try
                Atender(ctx)
            Catch ex As Exception
                Responder(ctx, 500, "text/xml; charset=utf-8", Sobre(New XElement(Soap + "Fault",
                    New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))))
            End Try
        End While
    End Sub

    Private Sub Atender(ByVal ctx As HttpListenerContext)
        If ctx.Request.HttpMethod = "GET" Then
            Console.WriteLine("GET " & ctx.Request.Url.AbsolutePath)
            Responder(ctx, 200, "text/html; charset=utf-8", "<html><body>ITW: " & WebUtility.HtmlEncode(ctx.Request.Url.AbsolutePath) & " correcto</body></html>")
            Return
        End If
        Dim peticion = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
        Dim p = Function(nombre As String) CStr(peticion.Elements().FirstOrDefault(Function(e) e.Name.LocalName = nombre))
        Dim operacion As String = peticion.Name.LocalName
        Console.WriteLine("SOAP " & operacion)
        Dim respuesta As New XElement(Ns + (operacion & "Response"), New XAttribute(XNamespace.Xmlns + "ns2", Ns))
        Select Case operacion
            Case "checkProcesses"
                For Each proceso In _procesos
                    respuesta.Add(New XElement("processes", proceso))
                Next
            Case "checkUpload"
                Dim conocido = _procesos.Contains(p("process"))
                respuesta.Add(New XElement("result", If(conocido, "true", "false")),
                              New XElement("description", If(conocido, "Permitido", "Proceso desconocido")),
                              New XElement("notificationType", ""))
            Case "upload"
                Dim nombre = Path.GetFileName(p("fileName"))
                Dim dir = CarpetaProceso(p("process"))
                Dim datos = Convert.FromBase64String(If(p("fileData"), ""))
                File.WriteAllBytes(Path.Combine(dir, nombre), datos)
                Dim ext = Path.GetExtension(nombre).ToUpperInvariant()
                If ext = ".DAT" OrElse ext = ".ATT" Then
                    Directory.CreateDirectory(Path.Combine(dir, "descifrados"))
                    File.WriteAllBytes(Path.Combine(dir, "descifrados", nombre & ".zip"), Descifrar(datos, _clave))
                End If
                respuesta.Add(New XElement("reference", p("process") & "/" & nombre), New XElement("description", "Recibido"))
            Case "getFilesForDownload"
                For Each f In Directory.GetFiles(CarpetaProceso(p("process"))).OrderBy(Function(x) x)
                    respuesta.Add(New XElement("files", New XElement("fileName", Path.GetFileName(f)), New XElement("process", p("process")),
                                               New XElement("date", File.GetLastWriteTime(f).ToString("yyyy-MM-ddTHH:mm:ss")),
                                               New XElement("identifier", Path.GetFileName(f))))
                Next
            Case "download"
                Dim f = Path.Combine(CarpetaProceso(p("process")), Path.GetFileName(p("identifier")))
                If Not File.Exists(f) Then Throw New FileNotFoundException("No existe el fichero " & p("identifier"))
                respuesta.Add(New XElement("fileData", Convert.ToBase64String(File.ReadAllBytes(f))),
                              New XElement("fileName", Path.GetFileName(f)), New XElement("reference", p("process") & "/" & Path.GetFileName(f)))
            Case Else
                Throw New NotSupportedException("Operación desconocida: " & operacion)
        End Select
        Responder(ctx, 200, "text/xml; charset=utf-8", Sobre(respuesta))
    End Sub

    Private Function CarpetaProceso(ByVal proceso As String) As String
        If String.IsNullOrEmpty(proceso) OrElse proceso.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
            Throw New ArgumentException("Proceso no válido")
        End If
        Dim dir = Path.Combine(_carpeta, proceso)
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Private Shared Function Sobre(ByVal cuerpo As XElement) As String
        Return New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", cuerpo)).ToString(SaveOptions.DisableFormatting)
    End Function

    Private Shared Sub Responder(ByVal ctx As HttpListenerContext, ByVal estado As Integer, ByVal tipo As String, ByVal texto As String)
        Dim bytes = Encoding.UTF8.GetBytes(texto)
        ctx.Response.StatusCode = estado
        ctx.Response.ContentType = tipo
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' Inversa de 050 Encriptador.encriptarArchivoNuevo_RSA_AES: 256 bytes con la clave AES (32) y el
    ''' vector (16) cifrados RSA-OAEP con la clave pública, seguidos de los datos en AES-256-CBC.
    ''' </summary>
    Public Shared Function Descifrar(ByVal datos As Byte(), ByVal clave As X509Certificate2) As Byte()
        Dim rsa = CType(clave.PrivateKey, RSACryptoServiceProvider)
        Dim claveAES = rsa.Decrypt(datos.Take(256).ToArray(), True)
        Using aes As New RijndaelManaged, ms As New MemoryStream
            Using cs As New CryptoStream(ms, aes.CreateDecryptor(claveAES.Take(32).ToArray(), claveAES.Skip(32).Take(16).ToArray()), CryptoStreamMode.Write)
                cs.Write(datos, 256, datos.Length - 256)
            End Using
            Return ms.ToArray()
        End Using
    End Function
End Class

Public Module Programa
    Public Sub Main(ByVal args As String())
        If args.Length < 1 Then
            Console.WriteLine("Uso: ServicioITW.exe <puerto> [carpeta] [procesos separados por comas]")
            Return
        End If
        Dim carpeta = If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "ServicioITW"))
        Dim procesos = If(args.Length > 2, args(2), "CUESTIONARIOS_PJ,CUESTIONARIOS_PF").Split(","c)
        Dim servicio As New Servicio(Integer.Parse(args(0)), carpeta, procesos)
        servicio.Iniciar()
        Console.WriteLine("ServicioITW en http://127.0.0.1:" & args(0) & "/ (ficheros en " & carpeta & "); Intro para terminar.")
        ' Sin entrada (en segundo plano) sigue hasta que se le detiene.
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        servicio.Detener()
    End Sub
End Module
