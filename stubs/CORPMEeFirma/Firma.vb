' Sustituto de la librería com.corpme (CORPMEeFirma), que no se puede obtener. Hace el trabajo real
' con BouncyCastle: firma PKCS#7 (CMS SignedData) con la clave del certificado del almacén
' CurrentUser\MY, resumen del contenido y sello de tiempo RFC 3161. No comprueba revocación por
' LDAP (la configuración LDAP se guarda y no se usa). Los métodos devuelven 1 si todo va bien y los
' códigos negativos que interpreta 070: -2 error al firmar, -3 certificado no válido, -5 PKCS#7 mal
' formado, -101 error al obtener o verificar el sello, -102 firma del sello no válida, -105 sello
' mal formado.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Tsp

Namespace com.corpme

    ''' <summary>Fichero y nivel de la traza que escriben Signer y TimeStamp (común al proceso).</summary>
    Public Class TSTConfig
        Friend Shared PathLog As String = String.Empty
        Friend Shared Nivel As Integer = 1

        Public Sub SetLogConfiguration(ByVal Path As String, ByVal NivelTraza As Integer)
            PathLog = Path
            Nivel = NivelTraza
        End Sub

        ''' <summary>Vacía el fichero de traza.</summary>
        Public Sub ResetLogConfiguration()
            If PathLog <> String.Empty Then File.WriteAllText(PathLog, String.Empty)
        End Sub

        ''' <summary>Cada operación abre un bloque que empieza por "Software"; los errores llevan la excepción completa.</summary>
        Friend Shared Sub Traza(ByVal Operacion As String, ByVal Detalle As String)
            If PathLog = String.Empty Then Return
            File.AppendAllText(PathLog, "Software CORPMEeFirma " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & Operacion & Environment.NewLine & Detalle & Environment.NewLine)
        End Sub

        Friend Shared Function Tiempo(ByVal Token As TimeStampToken) As String
            Return Token.TimeStampInfo.GenTime.ToUniversalTime.ToString("yyyyMMddHHmmss")
        End Function
    End Class

    Public Class Signer
        Private _contenido As Byte()
        Private _certificado As X509Certificate2
        Private _ldap As String = String.Empty
        Private _algoritmo As String = "SHA256"
        Private _pkcs7 As Byte()

        Public Sub SetContent(ByVal ContenidoB64 As String)
            _contenido = Convert.FromBase64String(ContenidoB64)
        End Sub

        Public Sub SetContentPath(ByVal Path As String)
            _contenido = File.ReadAllBytes(Path)
        End Sub

        ''' <summary>Busca en el almacén personal (CurrentUser\My) el certificado vigente del emisor y número de serie dados, con su clave privada.</summary>
        Public Function SetSigner1(ByVal Issuer As String, ByVal SerialNumber As String, ByVal Algoritmo As String) As Integer
            _algoritmo = Algoritmo
            Dim almacen As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            almacen.Open(OpenFlags.ReadOnly)
            Try
                For Each cert As X509Certificate2 In almacen.Certificates.Find(X509FindType.FindByTimeValid, Date.Now, False)
                    If cert.Issuer = Issuer AndAlso cert.SerialNumber = SerialNumber AndAlso cert.HasPrivateKey Then
                        _certificado = cert
                        Return 1
                    End If
                Next
            Finally
                almacen.Close()
            End Try
            TSTConfig.Traza("SetSigner1", "No hay certificado con clave privada: " & Issuer & " " & SerialNumber)
            Return -3
        End Function

        Public Sub SetLDAPConf(ByVal ConfiguracionLDAP As String)
            _ldap = ConfiguracionLDAP
        End Sub

        ''' <summary>Crea la firma PKCS#7 del contenido; Flag 1 incluye el contenido en ella, 0 la deja separada.</summary>
        Public Function Create2(ByVal Flag As Integer) As Integer
            Try
                Dim claves = DotNetUtilities.GetKeyPair(_certificado.PrivateKey)
                Dim certBC = DotNetUtilities.FromX509Certificate(_certificado)
                Dim generador As New CmsSignedDataGenerator()
                generador.AddSigner(claves.Private, certBC, DigestUtilities.GetObjectIdentifier(_algoritmo).Id)
                generador.AddCertificates(Org.BouncyCastle.Utilities.Collections.CollectionUtilities.CreateStore(New Org.BouncyCastle.X509.X509Certificate() {certBC}))
                _pkcs7 = generador.Generate(New CmsProcessableByteArray(_contenido), Flag = 1).GetEncoded()
                TSTConfig.Traza("Create2", _certificado.Subject & " " & _contenido.Length & " bytes")
                Return 1
            Catch ex As Exception
                TSTConfig.Traza("Create2", ex.ToString())
                Return -2
            End Try
        End Function

        ''' <summary>Resumen en Base64 del contenido firmado.</summary>
        Public Function GetSignHash(ByVal Algoritmo As String) As String
            Return Convert.ToBase64String(DigestUtilities.CalculateDigest(Algoritmo, _contenido))
        End Function

        Public Function GetPKCS7() As String
            Return Convert.ToBase64String(_pkcs7)
        End Function
    End Class

    Public Class TimeStamp
        Private _ldap As String = String.Empty
        Private _token As TimeStampToken

        Public Sub SetLDAPConf(ByVal ConfiguracionLDAP As String)
            _ldap = ConfiguracionLDAP
        End Sub

        ''' <summary>Pide a la TSA http://Host:Port/ un sello RFC 3161 del resumen dado y lo verifica.</summary>
        Public Function CreateTimeStamp3(ByVal Host As String, ByVal Port As Integer, ByVal Politica As String, ByVal HashB64 As String, ByVal Algoritmo As String, ByVal PedirCertificado As Integer) As Integer
            Try
                Dim generador As New TimeStampRequestGenerator()
                generador.SetCertReq(PedirCertificado = 1)
                If Politica <> String.Empty Then generador.SetReqPolicy(New Org.BouncyCastle.Asn1.DerObjectIdentifier(Politica))
                Dim peticion = generador.Generate(DigestUtilities.GetObjectIdentifier(Algoritmo).Id, Convert.FromBase64String(HashB64), New Org.BouncyCastle.Math.BigInteger(64, New SecureRandom()))
                Dim contenido As New Net.Http.ByteArrayContent(peticion.GetEncoded())
                contenido.Headers.ContentType = New Net.Http.Headers.MediaTypeHeaderValue("application/timestamp-query")
                Dim respuesta As TimeStampResponse
                Using cliente As New Net.Http.HttpClient()
                    respuesta = New TimeStampResponse(cliente.PostAsync("http://" & Host & ":" & Port & "/", contenido).Result.Content.ReadAsByteArrayAsync().Result)
                End Using
                respuesta.Validate(peticion)
                If respuesta.TimeStampToken Is Nothing Then Return -101
                _token = respuesta.TimeStampToken
                TSTConfig.Traza("CreateTimeStamp3", TSTConfig.Tiempo(_token))
                Return 1
            Catch ex As TspValidationException
                TSTConfig.Traza("CreateTimeStamp3", ex.ToString())
                Return -102
            Catch ex As Exception
                TSTConfig.Traza("CreateTimeStamp3", ex.ToString())
                Return -101
            End Try
        End Function

        Public Function GetTimeStamp() As String
            Return Convert.ToBase64String(_token.GetEncoded())
        End Function

        ''' <summary>Hora del sello en UTC, como yyyyMMddHHmmss.</summary>
        Public Function GetTime() As String
            Return TSTConfig.Tiempo(_token)
        End Function
    End Class

    Public Class Verifier
        Private _token As TimeStampToken

        ''' <summary>Carga un sello RFC 3161 en Base64 y comprueba su firma con el certificado que trae.</summary>
        Public Function SetTimeStamp(ByVal TimeStampB64 As String) As Integer
            Try
                _token = New TimeStampToken(New CmsSignedData(Convert.FromBase64String(TimeStampB64)))
            Catch ex As Exception
                Return -105
            End Try
            For Each cert As Org.BouncyCastle.X509.X509Certificate In _token.GetCertificates().EnumerateMatches(_token.SignerID)
                Try
                    _token.Validate(cert)
                    Return 1
                Catch ex As Exception
                    Return -102
                End Try
            Next
            Return -103
        End Function

        Public Function GetTime() As String
            Return TSTConfig.Tiempo(_token)
        End Function
    End Class

End Namespace
