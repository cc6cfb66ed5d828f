Imports System.Text

''' <summary>
''' Clave del cifrado CYRANIA3DES a partir del CIF y del código de empresa.
''' </summary>
Public Class Permuta

    ''' <summary>
    ''' Intercala los caracteres de las dos cadenas (uno de cada una, empezando por la primera) y
    ''' añade al final lo que sobre de la más larga: "B123" y "45" dan "B41523".
    ''' </summary>
    Public Function permutacionCadenas(ByVal strCadena1 As String, ByVal strCadena2 As String) As String
        Dim sb As New StringBuilder(strCadena1.Length + strCadena2.Length)
        For i As Integer = 0 To Math.Max(strCadena1.Length, strCadena2.Length) - 1
            If i < strCadena1.Length Then sb.Append(strCadena1(i))
            If i < strCadena2.Length Then sb.Append(strCadena2(i))
        Next
        Return sb.ToString()
    End Function

End Class
