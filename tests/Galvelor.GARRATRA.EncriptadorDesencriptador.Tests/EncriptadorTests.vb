Imports System.IO
Imports System.Security.Cryptography
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509
Imports BigInteger = Org.BouncyCastle.Math.BigInteger
Imports X509Name = Org.BouncyCastle.Asn1.X509.X509Name
Imports Galvelor.GARRATRA.EncriptadorDesencriptador
Imports Xunit

Public Class EncriptadorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a folder with a fresh Guid under the temp path, and Dispose deletes
    ''' it with all its contents.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "encdes_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Function Fichero(nombre As String, contenido As Byte()) As String
        Dim ruta As String = Path.Combine(dir, nombre)
        File.WriteAllBytes(ruta, contenido)
        Return ruta
    End Function

    <Fact>
    Public Sub RsaAesCifraConLaPublicaYDescifraConElPfx()
        ' Las claves del envío: el certificado público (PublicKey.bin) y su PFX con la privada.
        Dim generador As New RsaKeyPairGenerator()
        ' With a 2048-bit RSA key each RSA block is 256 bytes, the figure checked in the file
        ' length below.
        generador.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        Dim claves As AsymmetricCipherKeyPair = generador.GenerateKeyPair()
        Dim nombre As New X509Name("CN=Prueba envio")
        Dim certGen As New X509V3CertificateGenerator()
        certGen.SetSerialNumber(BigInteger.One)
        certGen.SetIssuerDN(nombre)
        certGen.SetSubjectDN(nombre)
        certGen.SetNotBefore(DateTime.UtcNow.AddDays(-1))
        ' The self-signed certificate is valid from a day before the run to a day after it.
        certGen.SetNotAfter(DateTime.UtcNow.AddDays(1))
        certGen.SetPublicKey(claves.Public)
        Dim cert As X509Certificate = certGen.Generate(New Asn1SignatureFactory("SHA256WITHRSA", claves.Private))
        Fichero("PublicKey.bin", cert.GetEncoded())
        Dim almacen As Pkcs12Store = New Pkcs12StoreBuilder().Build()
        almacen.SetKeyEntry("envio", New AsymmetricKeyEntry(claves.Private), {New X509CertificateEntry(cert)})
        Using pfx As FileStream = File.Create(Path.Combine(dir, "privada.pfx"))
            ' The PFX keeps the private key under alias envio with its certificate, protected by
            ' the password clave that is used to load it below.
            almacen.Save(pfx, "clave".ToCharArray(), New SecureRandom())
        End Using
        ' VB array bounds are inclusive, so this array holds 5001 bytes, filled from a fixed seed
        ' so the data is the same on every run.
        Dim original(5000) As Byte
        Call New Random(7).NextBytes(original)
        Dim origen As String = Fichero("envio.zip", original)
        Dim cifrado As String = Path.Combine(dir, "envio.cif")
        Dim descifrado As String = Path.Combine(dir, "envio2.zip")

        Call New Encriptador().encriptarArchivoNuevo_RSA_AES(origen, cifrado, Path.Combine(dir, "PublicKey.bin"))
        ' 256 is one RSA block of a 2048-bit key, and 5008 is 5001 rounded up to whole 16-byte AES
        ' blocks, 313 × 16.
        Assert.Equal(256 + 5008, New FileInfo(cifrado).Length)

        Dim des As New Desencriptador()
        ' The PFX and its password are loaded before decrypting; encryption needed only the public
        ' certificate.
        des.CarregarCertificats(Path.Combine(dir, "privada.pfx"), "clave")
        des.desencriptarArchivoNuevo_RSA_AES(cifrado, descifrado)
        Assert.Equal(original, File.ReadAllBytes(descifrado))
    End Sub

    <Fact>
    Public Sub Cyrania3DesDescifraConElMismoCifYCodigoYFallaConOtroCodigo()
        Dim original As Byte() = Text.Encoding.UTF8.GetBytes("<DSTClaveValor><CLAVE>A1</CLAVE><VALOR>123,45</VALOR></DSTClaveValor>")
        Dim origen As String = Fichero("duplicado.xml", original)
        Dim cifrado As String = Path.Combine(dir, "duplicado.cif")
        Dim descifrado As String = Path.Combine(dir, "duplicado2.xml")

        Call New Encriptador().encriptarArchivoCYRANIA3DES("B12345678", "0815", origen, cifrado)
        Assert.NotEqual(original, File.ReadAllBytes(cifrado))
        ' Decryption is given the same two strings as encryption.
        Call New Desencriptador().desencriptarArchivoCYRANIA3DES("B12345678", "0815", cifrado, descifrado)
        Assert.Equal(original, File.ReadAllBytes(descifrado))

        ' En memoria, como FicheroIntercambio: el mismo cifrado, y con otro código no se descifra.
        Dim enMemoria As Byte() = New Encriptador().encriptarMemoriaCYRANIA3DES("B12345678", "0815", original)
        ' Two separate Encriptador instances give identical bytes for the same input and strings,
        ' so the result is deterministic.
        Assert.Equal(File.ReadAllBytes(cifrado), enMemoria)
        ' ThrowsAny accepts CryptographicException or any subclass; the only difference is the
        ' second string, 0816 instead of 0815.
        Assert.ThrowsAny(Of CryptographicException)(Function() New Desencriptador().desencriptarMemoriaCYRANIA3DES("B12345678", "0816", enMemoria))
    End Sub

End Class
