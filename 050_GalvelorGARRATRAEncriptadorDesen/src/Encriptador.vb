Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs

''' <summary>
''' Groups three ways to encrypt: a hybrid file format (an RSA-wrapped random key followed by AES
''' ciphertext), CMS enveloped data for files and strings, and a symmetric scheme keyed from a NIF
''' and a company code.
''' </summary>
Public Class Encriptador

    ''' <summary>
    ''' Output layout: first the RSA ciphertext of the 48-character key string, whose length equals
    ''' the certificate's modulus size in bytes (256 for a 2048-bit key), then the AES ciphertext
    ''' with no length prefix or separator, so a reader must split the file at the modulus size.
    ''' </summary>
    Public Sub encriptarArchivoNuevo_RSA_AES(ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String, ByVal strArchivoClavePublica As String)
        If Not File.Exists(strArchivoOrigen) Then
            Throw New Exception("El sistema no puede hallar el archivo origen '" & strArchivoOrigen & "'")
        End If
        If strArchivoDestino.Length = 0 Then
            Throw New Exception("No se ha especificado el archivo destino")
        End If
        If Not File.Exists(strArchivoClavePublica) Then
            Throw New Exception("El sistema no puede hallar el archivo de clave pública '" & strArchivoClavePublica & "'")
        End If

        ' No mode, padding or block size is set, so the RijndaelManaged defaults apply (128-bit
        ' block, CBC, PKCS7), and decryption must use the same settings.
        Dim AES As New RijndaelManaged

        Dim msgEncriptar As Byte() = File.ReadAllBytes(strArchivoOrigen)               'Byte[] que almacenará el texto a encriptar

        Dim x509CertPubl As New X509Certificate2(strArchivoClavePublica)
        ' The 48 hex characters become 48 ASCII bytes: bytes 0 to 31 form the 256-bit key and
        ' bytes 32 to 47 the IV, so a single RSA block carries both.
        Dim claveAES As Byte() = Encoding.ASCII.GetBytes(generarClaveAES(48))
        ' True selects OAEP padding. The CType cast throws unless the certificate's key object is
        ' an RSACryptoServiceProvider.
        Dim claveAES_RSA As Byte() = CType(x509CertPubl.PublicKey.Key, RSACryptoServiceProvider).Encrypt(claveAES, True)

        ' FileMode.Create overwrites any existing destination file.
        Using outFs As New System.IO.FileStream(strArchivoDestino, IO.FileMode.Create, IO.FileAccess.Write)

            'Escribimos la clave AES encriptada mediante RSA
            '*************************************************
            outFs.Write(claveAES_RSA, 0, claveAES_RSA.Length)

            Dim key256 As Byte() = New Byte(31) {}
            Dim initVector16 As Byte() = New Byte(15) {}
            Array.Copy(claveAES, 0, key256, 0, 32)
            Array.Copy(claveAES, 32, initVector16, 0, 16)

            Dim UnEncryptor As ICryptoTransform = AES.CreateEncryptor(key256, initVector16)

            'Escribimos el bloque AES CMS los datos encriptados
            '*************************************************
            Using CryptoStreamEncript As New CryptoStream(outFs, UnEncryptor, CryptoStreamMode.Write)
                ' The whole source is held in memory. Disposing the CryptoStream flushes the final
                ' padded block into outFs before outFs itself is closed.
                CryptoStreamEncript.Write(msgEncriptar, 0, msgEncriptar.Length)
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' The file is wrapped in a CMS EnvelopedData structure: a random content key encrypts the
    ''' bytes, the recipient certificate's public key protects that content key, and the DER
    ''' encoding replaces the destination (append is False).
    ''' </summary>
    Public Sub encriptarArchivoBDERSA(ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String, ByVal strArchivoClavePublica As String)
        If Not File.Exists(strArchivoOrigen) Then
            Throw New Exception("El sistema no puede hallar el archivo origen '" & strArchivoOrigen & "'")
        End If
        If Len(strArchivoDestino) = 0 Then
            Throw New Exception("No se ha especificado el archivo destino")
        End If
        If Not File.Exists(strArchivoClavePublica) Then
            Throw New Exception("El sistema no puede hallar el archivo de clave pública '" & strArchivoClavePublica & "'")
        End If

        Dim ContentInfo1 = New ContentInfo(My.Computer.FileSystem.ReadAllBytes(strArchivoOrigen))
        ' A default AlgorithmIdentifier leaves the choice of content-encryption algorithm to the
        ' platform's default.
        Dim AlgorithmIdentifier1 = New AlgorithmIdentifier()
        Dim EnvelopedCms1 = New EnvelopedCms(ContentInfo1, AlgorithmIdentifier1)
        Dim X509Cert = New X509Certificate2(strArchivoClavePublica)
        Dim CmsRecipient1 = New CmsRecipient(X509Cert)
        EnvelopedCms1.Encrypt(CmsRecipient1)
        My.Computer.FileSystem.WriteAllBytes(strArchivoDestino, EnvelopedCms1.Encode(), False)
    End Sub

    ''' <summary>
    ''' Builds the same CMS envelope as the file variant, but from the string's UTF-8 bytes without
    ''' a BOM, and returns the DER encoding as Base64 text.
    ''' </summary>
    Public Function encriptarStringBDERSA(ByVal strOrigen As String, ByVal strArchivoClavePublica As String) As String
        If Not File.Exists(strArchivoClavePublica) Then
            Throw New Exception("El sistema no puede hallar el archivo de clave pública '" & strArchivoClavePublica & "'")
        End If
        Dim dataBase64 As String

        Dim codificacionUtf8 As New System.Text.UTF8Encoding(False)
        Dim ContentInfo1 = New ContentInfo(codificacionUtf8.GetBytes(strOrigen))
        Dim AlgorithmIdentifier1 = New AlgorithmIdentifier()
        Dim EnvelopedCms1 = New EnvelopedCms(ContentInfo1, AlgorithmIdentifier1)
        Dim X509Cert = New X509Certificate2(strArchivoClavePublica)
        Dim CmsRecipient1 = New CmsRecipient(X509Cert)
        EnvelopedCms1.Encrypt(CmsRecipient1)

        dataBase64 = Convert.ToBase64String(EnvelopedCms1.Encode())

        Return dataBase64
    End Function


    ''' <summary>
    ''' After checking all four arguments, builds a key string from the NIF and company code, then
    ''' writes SymmetricEncryption's output for the whole source file in place of any existing
    ''' destination.
    ''' </summary>
    Public Sub encriptarArchivoCYRANIA3DES(ByVal strNIF As String, ByVal strCODIGO_EMPRESA As String,
                                      ByVal strArchivoOrigen As String, ByVal strArchivoDestino As String)
        If Not File.Exists(strArchivoOrigen) Then
            Throw New Exception("El sistema no puede hallar el archivo origen '" & strArchivoOrigen & "'")
        End If
        If Len(strArchivoDestino) = 0 Then
            Throw New Exception("No se ha especificado el archivo destino")
        End If
        If Len(strNIF) = 0 Then
            Throw New Exception("No se ha especificado el CIF")
        End If
        If Len(strCODIGO_EMPRESA) = 0 Then
            Throw New Exception("No se ha especificado el Código de empresa")
        End If


        Dim objDES As New SymmetricEncryption
        Dim objPermut As New Permuta
        Dim strClaveParaDES As String = objPermut.permutacionCadenas(strNIF, strCODIGO_EMPRESA)
        My.Computer.FileSystem.WriteAllBytes(strArchivoDestino, objDES.Encrypt(My.Computer.FileSystem.ReadAllBytes(strArchivoOrigen), strClaveParaDES), False)
    End Sub

    ''' <summary>
    ''' In-memory counterpart of encriptarArchivoCYRANIA3DES. It makes the same NIF and company-code
    ''' checks and the same key derivation, then returns the result of Encrypt for the given bytes.
    ''' </summary>
    Public Function encriptarMemoriaCYRANIA3DES(ByVal strNIF As String, ByVal strCODIGO_EMPRESA As String,
                                      ByVal arByteArchivoOrigen() As Byte) As Byte()


        If Len(strNIF) = 0 Then
            Throw New Exception("No se ha especificado el CIF")
        End If
        If Len(strCODIGO_EMPRESA) = 0 Then
            Throw New Exception("No se ha especificado el Código de empresa")
        End If


        Dim objDES As New SymmetricEncryption
        Dim objPermut As New Permuta
        Dim arByte() As Byte
        Dim strClaveParaDES As String = objPermut.permutacionCadenas(strNIF, strCODIGO_EMPRESA)
        arByte = objDES.Encrypt(arByteArchivoOrigen, strClaveParaDES)
        Return arByte
    End Function

    ''' <summary>
    ''' Returns numBytes hexadecimal characters, one per random byte: each byte modulo 16 picks a
    ''' digit. For example, byte 171 gives 171 Mod 16 = 11, which is 'b'. Because 256 is a multiple
    ''' of 16, every digit is equally likely, and as the characters are ASCII the encoded byte count
    ''' equals numBytes.
    ''' </summary>
    Private Function generarClaveAES(numBytes As Integer) As String
        Dim cadAleatoria As String = ""
        Dim digitos As String = "0123456789abcdef"
        Using genAleatorio As New RNGCryptoServiceProvider()
            Dim byteAleatorio(0) As Byte
            For i As Integer = 0 To numBytes - 1
                genAleatorio.GetBytes(byteAleatorio)
                cadAleatoria &= digitos(byteAleatorio(0) Mod digitos.Length)
            Next
        End Using

        Return cadAleatoria
    End Function
End Class
