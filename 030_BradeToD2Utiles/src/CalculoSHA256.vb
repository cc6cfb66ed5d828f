Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Resumen SHA256 de ficheros y bloques de bytes, en Base64.
''' </summary>
Public Class CalculoSHA256

    Public Shared Function ObtnerSHA256Base64(ByVal fichero As String) As String
        Using fs As New FileStream(fichero, FileMode.Open, FileAccess.Read), sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(fs))
        End Using
    End Function

    Public Shared Function ObtnerSHA256Base64_Byte(ByVal bt As Byte()) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(bt))
        End Using
    End Function

End Class

''' <summary>
''' Huella MD5 de un fichero en Base32 sin relleno: los 26 caracteres que PDFCodigoBarras reconoce
''' como huella MD5.
''' </summary>
Public Class CalculoMD5

    Private Const ALFABETO As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ234567"

    Public Shared Function ObtnerMD5(ByVal fichero As String) As String
        Dim hash As Byte()
        Using fs As New FileStream(fichero, FileMode.Open, FileAccess.Read), md5 As MD5 = MD5.Create()
            hash = md5.ComputeHash(fs)
        End Using
        Dim sb As New System.Text.StringBuilder
        Dim buffer As Integer = 0
        Dim bits As Integer = 0
        For Each b As Byte In hash
            buffer = (buffer << 8) Or b
            bits += 8
            While bits >= 5
                sb.Append(ALFABETO((buffer >> (bits - 5)) And 31))
                bits -= 5
            End While
        Next
        If bits > 0 Then sb.Append(ALFABETO((buffer << (5 - bits)) And 31))
        Return sb.ToString
    End Function

End Class

''' <summary>
''' Carpetas del sistema que usa el programa.
''' </summary>
Public Class CarpetasWindows

    ''' <summary>
    ''' Documentos compartidos por todos los usuarios; donde el sistema no tiene esa carpeta, los
    ''' documentos del usuario.
    ''' </summary>
    Public Shared Function DocumentosCompartidos() As String
        Dim ruta As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
        If String.IsNullOrEmpty(ruta) Then
            ruta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If
        Return ruta
    End Function

End Class
