' Sustituto del servicio de presentación telemática al que llama 070 (RalvaRia: cComunicaciones y
' frmProgreso), que no se puede obtener. Escucha sólo en 127.0.0.1, con HttpListener y por HTTP: el
' certificado de cliente TLS que 070 pone en cada petición no llega sin TLS, así que el abonado que
' presenta se da al arrancar el servicio.
'   POST /solicitar-tramite  (codigoAplicacion, versionAplicacion, tipoSolicitud): eDoc con el
'        Id_Tramite nuevo, la identificación del presentante y sus datos de facturación.
'   POST /sello-tiempo  (idTramite, hash en Base64, algoritmo): sello RFC 3161 en Base64. Con
'        Content-Type application/timestamp-query (en cualquier ruta) responde una TSA RFC 3161.
'   POST /enviar-tramite  (multipart con los datos del envío y el zip del DPR): comprueba cada firma
'        PKCS#7 y su sello de tiempo contra lo firmado y devuelve el NE con el acuse de entrada; una
'        firma que no casa con los datos se rechaza (400, "3: Firma no válida: ...").
'   GET  /errores-reintentables: lista de errores HTTP y eDoc con los que 070 ofrece reintentar.
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Tsp
Imports Org.BouncyCastle.X509

''' <summary>El abonado titular del certificado con el que se presenta.</summary>
Public Class Abonado
    Public Sub New(ByVal Nif As String, ByVal Nombre As String, ByVal Apellidos As String, ByVal Correo As String)
        Me.Nif = Nif : Me.Nombre = Nombre : Me.Apellidos = Apellidos : Me.Correo = Correo
    End Sub
    Public ReadOnly Property Nif As String
    Public ReadOnly Property Nombre As String
    Public ReadOnly Property Apellidos As String
    Public ReadOnly Property Correo As String
End Class

Public Class Servicio
    Private ReadOnly _escucha As New HttpListener()
    Private ReadOnly _abonado As Abonado
    Private ReadOnly _tramites As New Dictionary(Of String, String)
    Private ReadOnly _claveTsa As AsymmetricKeyParameter
    Private ReadOnly _certTsa As X509Certificate
    Private _contador As Integer

    ''' <summary>Datos de cada envío aceptado, en el orden de su número de entrada.</summary>
    Public ReadOnly Property Envios As New List(Of NameValueCollection)
    Public ReadOnly Property UrlBase As String

    Public Sub New(ByVal Puerto As Integer, ByVal Abonado As Abonado)
        _abonado = Abonado
        UrlBase = "http://127.0.0.1:" & Puerto
        _escucha.Prefixes.Add(UrlBase & "/")
        ' Certificado propio de la TSA, autofirmado, con el uso timeStamping.
        Dim generador As New RsaKeyPairGenerator()
        generador.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        Dim claves As AsymmetricCipherKeyPair = generador.GenerateKeyPair()
        Dim cg As New X509V3CertificateGenerator()
        Dim nombre As New X509Name("CN=Sello de tiempo del servicio de presentación")
        cg.SetSerialNumber(BigInteger.ValueOf(Date.UtcNow.Ticks))
        cg.SetIssuerDN(nombre)
        cg.SetSubjectDN(nombre)
        cg.SetNotBefore(Date.UtcNow.AddDays(-1))
        cg.SetNotAfter(Date.UtcNow.AddYears(1))
        cg.SetPublicKey(claves.Public)
        cg.AddExtension(X509Extensions.ExtendedKeyUsage, True, New ExtendedKeyUsage(KeyPurposeID.id_kp_timeStamping))
        ' The TSA certificate is self-signed and is made anew, with a new 2048-bit key, every time
        ' a Servicio is built, valid from a day before start to a year after. A public
        ' time-stamping authority instead signs with a kept certificate issued by a certification
        ' authority. Here a token stamped by one run fails sello.Validate in Comprobar after a
        ' restart, and a client that checks the chain finds no issuer to trust.
        _certTsa = cg.Generate(New Asn1SignatureFactory("SHA256WithRSA", claves.Private))
        _claveTsa = claves.Private
    End Sub

    Public Sub Iniciar()
        _escucha.Start()
        Dim hilo As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub Detener()
        _escucha.Close()
    End Sub

    Private Sub Atender()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = _escucha.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                If (ctx.Request.ContentType & "").StartsWith("application/timestamp-query") Then
                    Dim respuesta = GeneradorSellos().Generate(New TimeStampRequest(Leer(ctx.Request.InputStream)), BigInteger.ValueOf(Date.UtcNow.Ticks), Date.UtcNow)
                    Escribir(ctx, 200, "application/timestamp-reply", respuesta.GetEncoded())
                    Continue Do
                End If
                Select Case ctx.Request.Url.AbsolutePath
                    Case "/solicitar-tramite" : SolicitarTramite(ctx)
                    Case "/sello-tiempo" : SelloTiempo(ctx)
                    Case "/enviar-tramite" : EnviarTramite(ctx)
                    Case "/errores-reintentables" : Escribir(ctx, 200, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(ErroresReintentables.ToString()))
                    Case Else : Texto(ctx, 404, "No existe " & ctx.Request.Url.AbsolutePath)
                End Select
            Catch ex As Exception
                Texto(ctx, 500, "9: Error interno del servicio: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub SolicitarTramite(ByVal ctx As HttpListenerContext)
        Dim campos = Formulario(Encoding.UTF8.GetString(Leer(ctx.Request.InputStream)))
        If String.IsNullOrEmpty(campos("codigoAplicacion")) OrElse String.IsNullOrEmpty(campos("tipoSolicitud")) Then
            Texto(ctx, 400, "1: Faltan datos de la solicitud")
            Return
        End If
        Dim id As String
        SyncLock _tramites
            _contador += 1
            id = Date.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & _contador.ToString("000")
            ' Trámites live only in this in-memory dictionary. After a restart, every earlier
            ' Id_Tramite gets "2: Trámite desconocido", unlike a service that keeps its trámites.
            _tramites(id) = campos("tipoSolicitud")
        End SyncLock
        Dim presentante = <Identificacion_Presentante>
                              <Presentante>
                                  <Tipo_Personalidad>1</Tipo_Personalidad>
                                  <Nombre><%= _abonado.Nombre %></Nombre>
                                  <Apellidos><%= _abonado.Apellidos %></Apellidos>
                                  <Identificador_Administrativo><Tipo>3</Tipo><Numero_Documento><%= _abonado.Nif %></Numero_Documento></Identificador_Administrativo>
                              </Presentante>
                              <Datos_Contacto><Correo_Electronico><%= _abonado.Correo %></Correo_Electronico></Datos_Contacto>
                          </Identificacion_Presentante>
        Dim facturacion = <Datos_Facturacion>
                              <Destinatario>
                                  <Tipo_Personalidad>1</Tipo_Personalidad>
                                  <Nombre><%= _abonado.Nombre %></Nombre>
                                  <Apellidos><%= _abonado.Apellidos %></Apellidos>
                                  <Identificador_Administrativo><Tipo>3</Tipo><Numero_Documento><%= _abonado.Nif %></Numero_Documento></Identificador_Administrativo>
                              </Destinatario>
                              <Forma_Pago_Factura Tipo_Forma_Pago="1"><Usuario_Abonado_Renterix><%= _abonado.Nif %></Usuario_Abonado_Renterix></Forma_Pago_Factura>
                          </Datos_Facturacion>
        Dim edoc = <RENTERIX-eDoc Version="1.0" Codigo_Entidad="SP" Id_Tramite=<%= id %>>
                       <Datos_PRIVADO><Envio_Tramite><Tipo_Solicitud><%= campos("tipoSolicitud") %></Tipo_Solicitud></Envio_Tramite></Datos_PRIVADO>
                       <Documentos Numero_Documentos="1"><Documento><Ficheros Numero_Ficheros="2">
                           <Fichero><Nombre_Fichero>Identificacion_Presentante_<%= _abonado.Nif %></Nombre_Fichero><Contenido><%= Base64(presentante) %></Contenido></Fichero>
                           <Fichero><Nombre_Fichero>Datos_Facturacion_<%= _abonado.Nif %></Nombre_Fichero><Contenido><%= Base64(facturacion) %></Contenido></Fichero>
                       </Ficheros></Documento></Documentos>
                   </RENTERIX-eDoc>
        Xml(ctx, edoc)
    End Sub

    Private Sub SelloTiempo(ByVal ctx As HttpListenerContext)
        Dim campos = Formulario(Encoding.UTF8.GetString(Leer(ctx.Request.InputStream)))
        If Not TramiteConocido(campos("idTramite")) Then
            Texto(ctx, 400, "2: Trámite desconocido")
            Return
        End If
        Dim generador As New TimeStampRequestGenerator()
        generador.SetCertReq(True)
        Dim peticion = generador.Generate(DigestUtilities.GetObjectIdentifier(campos("algoritmo")), Convert.FromBase64String(campos("hash")))
        Dim respuesta = GeneradorSellos().Generate(peticion, BigInteger.ValueOf(Date.UtcNow.Ticks), Date.UtcNow)
        Texto(ctx, 200, Convert.ToBase64String(respuesta.TimeStampToken.GetEncoded()))
    End Sub

    Private Sub EnviarTramite(ByVal ctx As HttpListenerContext)
        Dim zip As Byte() = Nothing
        Dim campos = Multipart(ctx, zip)
        If zip Is Nothing Then
            Texto(ctx, 400, "1: Falta el fichero zip")
            Return
        End If
        If Not TramiteConocido(campos("idTramite")) Then
            Texto(ctx, 400, "2: Trámite desconocido")
            Return
        End If
        Dim dpr As Byte()
        Using archivo As New ZipArchive(New MemoryStream(zip))
            dpr = Leer(archivo.Entries(0).Open())
        End Using
        Dim fallo As String = ComprobarFirmas(dpr, campos("idTramite"))
        If fallo <> String.Empty Then
            Texto(ctx, 400, "3: Firma no válida: " & fallo)
            Return
        End If
        Dim numero As Integer
        SyncLock Envios
            Envios.Add(campos)
            numero = Envios.Count
        End SyncLock
        Dim ahora As Date = Date.Now
        Dim anyo As String = ahora.Year.ToString()
        Dim entrada As XElement
        Select Case campos("tipoRegistro")
            Case "2" : entrada = <NumEntradaPropiedad><Anyo><%= anyo %></Anyo><Numero><%= numero.ToString("0000000") %></Numero></NumEntradaPropiedad>
            Case "3" : entrada = <NumEntradaBienesMuebles><Numero><%= numero.ToString("0000000") %></Numero></NumEntradaBienesMuebles>
            Case Else : entrada = <NumEntradaMercantil><Libro>1</Libro><Anyo><%= anyo %></Anyo><Numero><%= numero.ToString("0000000") %></Numero></NumEntradaMercantil>
        End Select
        Dim acuse = <RENTERIX-Acuse-Entrada Fecha=<%= ahora.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) %> Hora=<%= ahora.ToString("HH:mm:ss", CultureInfo.InvariantCulture) %>>
                        <Datos_Entrada_Registro><Codigo_Registro><%= campos("codigoRegistro") %></Codigo_Registro><%= entrada %></Datos_Entrada_Registro>
                    </RENTERIX-Acuse-Entrada>
        Dim ne = <RENTERIX-eDoc Version="1.0" Codigo_Entidad="SP" Id_Tramite=<%= campos("idTramite") %> Tipo_Mensaje="NE">
                     <Documentos Numero_Documentos="1"><Documento><Ficheros Numero_Ficheros="1">
                         <Fichero><Nombre_Fichero>Acuse_Entrada.xml</Nombre_Fichero><Contenido><%= Base64(acuse) %></Contenido></Fichero>
                     </Ficheros></Documento></Documentos>
                 </RENTERIX-eDoc>
        Xml(ctx, ne)
    End Sub

    ''' <summary>
    ''' Comprueba la firma y el sello de cada fichero firmado y los del envío, que firman el DPR tal
    ''' como era antes de añadirle el bloque Firma_Datos_Mensaje. Devuelve el motivo del fallo o "".
    ''' </summary>
    Private Function ComprobarFirmas(ByVal Dpr As Byte(), ByVal IdTramite As String) As String
        Dim raiz As XElement = XElement.Parse(Encoding.UTF8.GetString(Dpr))
        If raiz.@Id_Tramite <> IdTramite Then Return "el DPR es de otro trámite"
        For Each fichero As XElement In raiz.<Documentos>.<Documento>.<Ficheros>.<Fichero>
            If fichero.<Firma>.FirstOrDefault() Is Nothing Then Continue For
            Dim fallo = Comprobar(Convert.FromBase64String(fichero.<Contenido>.Value), fichero.<Firma>.Value, fichero.<TimeStamp>.Value)
            If fallo <> String.Empty Then Return fichero.<Nombre_Fichero>.Value & ": " & fallo
        Next
        Dim mensaje As XElement = raiz.<Firma_Datos_Mensaje>.FirstOrDefault()
        If mensaje Is Nothing Then Return "falta la firma del envío"
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        Dim posicion As Integer = latin1.GetString(Dpr).IndexOf("<Firma_Datos_Mensaje>", StringComparison.Ordinal)
        Dim firmado As Byte() = Dpr.Take(posicion).Concat(Encoding.UTF8.GetBytes("</RENTERIX-eDoc>")).ToArray()
        Dim falloMensaje = Comprobar(firmado, mensaje.<Firma>.Value, mensaje.<TimeStamp>.Value)
        Return If(falloMensaje = String.Empty, String.Empty, "envío: " & falloMensaje)
    End Function

    Private Function Comprobar(ByVal Contenido As Byte(), ByVal FirmaB64 As String, ByVal SelloB64 As String) As String
        Try
            Dim firma As New CmsSignedData(New CmsProcessableByteArray(Contenido), Convert.FromBase64String(FirmaB64))
            For Each firmante As SignerInformation In firma.GetSignerInfos().GetSigners()
                Dim cert As X509Certificate = firma.GetCertificates().EnumerateMatches(firmante.SignerID).FirstOrDefault()
                If cert Is Nothing OrElse Not firmante.Verify(cert) Then Return "la firma no corresponde a los datos"
            Next
            Dim sello As New TimeStampToken(New CmsSignedData(Convert.FromBase64String(SelloB64)))
            sello.Validate(_certTsa)
            Dim resumen As Byte() = DigestUtilities.CalculateDigest(sello.TimeStampInfo.MessageImprintAlgOid, Contenido)
            If Not Org.BouncyCastle.Utilities.Arrays.AreEqual(resumen, sello.TimeStampInfo.GetMessageImprintDigest()) Then Return "el sello de tiempo no es de estos datos"
            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function TramiteConocido(ByVal Id As String) As Boolean
        SyncLock _tramites
            Return Id IsNot Nothing AndAlso _tramites.ContainsKey(Id)
        End SyncLock
    End Function

    Private Function GeneradorSellos() As TimeStampResponseGenerator
        Dim generador As New TimeStampTokenGenerator(_claveTsa, _certTsa, TspAlgorithms.Sha256, "1.2.3.4")
        generador.SetCertificates(Org.BouncyCastle.Utilities.Collections.CollectionUtilities.CreateStore(New X509Certificate() {_certTsa}))
        Return New TimeStampResponseGenerator(generador, TspAlgorithms.Allowed)
    End Function

    ''' <summary>Errores con los que 070 ofrece reintentar: los internos del servicio (HTTP 500/503, eDoc 9).</summary>
    Private Shared ReadOnly ErroresReintentables As XElement =
        <Configuracion><CORPMEeEF>
            <ReportarErrores>False</ReportarErrores>
            <ReenvioActivo>True</ReenvioActivo>
            <ErroresHttpReintentables><Codigo>500</Codigo><Codigo>503</Codigo></ErroresHttpReintentables>
            <ErroreseDocReintentables><Codigo>9</Codigo></ErroreseDocReintentables>
        </CORPMEeEF></Configuracion>

    Private Shared Function Base64(ByVal Nodo As XElement) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(Nodo.ToString(SaveOptions.DisableFormatting)))
    End Function

    Private Shared Function Formulario(ByVal Cuerpo As String) As NameValueCollection
        Dim campos As New NameValueCollection()
        For Each par As String In Cuerpo.Split("&"c)
            Dim i As Integer = par.IndexOf("="c)
            If i > 0 Then campos(Decodificar(par.Substring(0, i))) = Decodificar(par.Substring(i + 1))
        Next
        Return campos
    End Function

    Private Shared Function Decodificar(ByVal Valor As String) As String
        Return Uri.UnescapeDataString(Valor.Replace("+", " "))
    End Function

    ''' <summary>Campos de un multipart/form-data; la parte con filename es el fichero.</summary>
    Private Shared Function Multipart(ByVal ctx As HttpListenerContext, ByRef Fichero As Byte()) As NameValueCollection
        Dim campos As New NameValueCollection()
        Dim limite As String = "--" & Regex.Match(ctx.Request.ContentType, "boundary=""?([^"";]+)").Groups(1).Value
        Dim latin1 As Encoding = Encoding.GetEncoding(28591)
        For Each parte As String In latin1.GetString(Leer(ctx.Request.InputStream)).Split({limite}, StringSplitOptions.None)
            Dim fin As Integer = parte.IndexOf(vbCrLf & vbCrLf, StringComparison.Ordinal)
            If fin < 0 Then Continue For
            Dim cabeceras As String = parte.Substring(0, fin)
            Dim valor As Byte() = latin1.GetBytes(parte.Substring(fin + 4, parte.Length - fin - 6))
            If Regex.IsMatch(cabeceras, "filename=") Then
                Fichero = valor
            Else
                campos(Regex.Match(cabeceras, "(?<![\w*])name=""?([^"";\r\n]+)").Groups(1).Value) = Encoding.UTF8.GetString(valor)
            End If
        Next
        Return campos
    End Function

    Private Shared Function Leer(ByVal Origen As Stream) As Byte()
        Using ms As New MemoryStream()
            Origen.CopyTo(ms)
            Return ms.ToArray()
        End Using
    End Function

    Private Shared Sub Xml(ByVal ctx As HttpListenerContext, ByVal Documento As XElement)
        Escribir(ctx, 200, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & Documento.ToString(SaveOptions.DisableFormatting)))
    End Sub

    Private Shared Sub Texto(ByVal ctx As HttpListenerContext, ByVal Estado As Integer, ByVal Contenido As String)
        Escribir(ctx, Estado, "text/plain; charset=utf-8", Encoding.UTF8.GetBytes(Contenido))
    End Sub

    Private Shared Sub Escribir(ByVal ctx As HttpListenerContext, ByVal Estado As Integer, ByVal Tipo As String, ByVal Datos As Byte())
        ctx.Response.StatusCode = Estado
        ctx.Response.ContentType = Tipo
        ctx.Response.ContentLength64 = Datos.Length
        ctx.Response.OutputStream.Write(Datos, 0, Datos.Length)
        ctx.Response.Close()
    End Sub
End Class

Module Programa
    ''' <summary>ServicioPresentacion.exe [puerto] [NIF nombre apellidos correo del abonado]</summary>
    Sub Main(ByVal args As String())
        Dim arg = Function(i As Integer, porDefecto As String) If(args.Length > i, args(i), porDefecto)
        Dim servicio As New Servicio(CInt(arg(0, "8070")), New Abonado(arg(1, "00000000T"), arg(2, ""), arg(3, ""), arg(4, "")))
        servicio.Iniciar()
        Console.WriteLine("Servicio de presentación en " & servicio.UrlBase & " (Intro para terminar)")
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        servicio.Detener()
    End Sub
End Module
