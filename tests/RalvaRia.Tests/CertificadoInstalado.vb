Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security

''' <summary>
''' Certificado autofirmado de prueba instalado como lo instala un usuario en Mono: "certmgr -add -c My" con el
''' certificado y "certmgr -importKey -c My" con su PKCS#12 (la clave). Al desecharlo se quita con "certmgr -del -c My"
''' y se borra su clave. (Lo usan también las pruebas de 018 y 054.)
''' </summary>
Public Class CertificadoInstalado
    Implements IDisposable

    Public ReadOnly Certificado As X509Certificate2
    Private ReadOnly _carpeta As String = Path.Combine(Path.GetTempPath(), "cert" & Guid.NewGuid().ToString("N"))
    ' Nombre con que certmgr lista el certificado y guarda su clave: el resumen hexadecimal de su parte firmada.
    Private _resumen As String

    Public Sub New(ByVal dn As String)
        Directory.CreateDirectory(_carpeta)
        ' Con MONO_IOMAP=all, Mono no halla a veces la clave de un certificado del almacén: se hace otro.
        Do
            If Certificado IsNot Nothing Then Quitar()
            Dim generador As New RsaKeyPairGenerator()
            generador.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
            Dim claves As AsymmetricCipherKeyPair = generador.GenerateKeyPair()
            Dim cg As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
            Dim nombre As New Org.BouncyCastle.Asn1.X509.X509Name(dn)
            cg.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.ValueOf(Date.UtcNow.Ticks))
            cg.SetIssuerDN(nombre) : cg.SetSubjectDN(nombre) : cg.SetPublicKey(claves.Public)
            cg.SetNotBefore(Date.UtcNow.AddDays(-1)) : cg.SetNotAfter(Date.UtcNow.AddDays(30))
            Dim cert = cg.Generate(New Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WithRSA", claves.Private))
            Certificado = New X509Certificate2(cert.GetEncoded())
            _resumen = Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(DigestUtilities.CalculateDigest("SHA256", cert.GetTbsCertificate())).ToUpperInvariant()
            Dim cer As String = Path.Combine(_carpeta, "firmante.cer"), pfx As String = Path.Combine(_carpeta, "firmante.pfx")
            File.WriteAllBytes(cer, cert.GetEncoded())
            Dim pkcs12 As Pkcs12Store = New Pkcs12StoreBuilder().SetUseDerEncoding(True).Build()
            pkcs12.SetKeyEntry("firmante", New AsymmetricKeyEntry(claves.Private), {New X509CertificateEntry(cert)})
            Using fs As FileStream = File.Create(pfx)
                pkcs12.Save(fs, "clave".ToCharArray(), New SecureRandom())
            End Using
            Try
                Certmgr("-add -c My """ & cer & """")
                Certmgr("-importKey -c -p clave My """ & pfx & """")
            Catch
                Dispose()
                Throw
            End Try
        Loop Until ConClave()
    End Sub

    ' certmgr como lo llama el usuario, sin MONO_IOMAP: con él, Mono puede escribir en otra carpeta que sólo difiere en
    ' mayúsculas (certs/MY).
    Private Shared Sub Certmgr(ByVal argumentos As String)
        Dim psi As New ProcessStartInfo("certmgr", argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables.Remove("MONO_IOMAP")
        Using p As Process = Process.Start(psi)
            Dim salida As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("certmgr " & argumentos & ": " & salida)
        End Using
    End Sub

    ' Si quien abre de nuevo el almacén halla la clave del certificado.
    Private Function ConClave() As Boolean
        Using almacen As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            almacen.Open(OpenFlags.ReadOnly)
            Return almacen.Certificates.Find(X509FindType.FindByThumbprint, Certificado.Thumbprint, False)(0).HasPrivateKey
        End Using
    End Function

    Private Sub Quitar()
        Certmgr("-del -c My " & _resumen)
        Using rsa As New RSACryptoServiceProvider(New CspParameters() With {.KeyContainerName = _resumen})
            rsa.PersistKeyInCsp = False
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Quitar()
        Directory.Delete(_carpeta, True)
    End Sub
End Class
