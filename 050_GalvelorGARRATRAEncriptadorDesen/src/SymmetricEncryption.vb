Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Cifrado TripleDES (CBC, PKCS7) de los ficheros de intercambio CYRANIA3DES. La clave y el vector
''' salen del resumen SHA-256 de la cadena clave (UTF-8): los 24 primeros bytes son la clave y los 8
''' últimos el vector. El fichero cifrado es sólo el texto cifrado.
''' </summary>
Public Class SymmetricEncryption

    Public Function Encrypt(ByVal arDatos() As Byte, ByVal strClave As String) As Byte()
        Using tdes As TripleDES = CrearTripleDES(strClave)
            Return tdes.CreateEncryptor().TransformFinalBlock(arDatos, 0, arDatos.Length)
        End Using
    End Function

    ''' <summary>
    ''' Con otra clave el relleno no cuadra y se lanza CryptographicException.
    ''' </summary>
    Public Function Decrypt(ByVal arDatos() As Byte, ByVal strClave As String) As Byte()
        Using tdes As TripleDES = CrearTripleDES(strClave)
            Return tdes.CreateDecryptor().TransformFinalBlock(arDatos, 0, arDatos.Length)
        End Using
    End Function

    Private Function CrearTripleDES(ByVal strClave As String) As TripleDES
        Dim resumen() As Byte
        Using sha As SHA256 = SHA256.Create()
            resumen = sha.ComputeHash(Encoding.UTF8.GetBytes(strClave))
        End Using
        Dim clave(23) As Byte
        Dim vector(7) As Byte
        Array.Copy(resumen, 0, clave, 0, 24)
        Array.Copy(resumen, 24, vector, 0, 8)
        Dim tdes As TripleDES = TripleDES.Create()
        tdes.Mode = CipherMode.CBC
        tdes.Padding = PaddingMode.PKCS7
        tdes.Key = clave
        tdes.IV = vector
        Return tdes
    End Function

End Class
