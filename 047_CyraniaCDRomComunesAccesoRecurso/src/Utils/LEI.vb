Namespace Global.Cyrania.CDRom.Comunes.Utils

    ''' <summary>
    ''' Código LEI (ISO 17442): 20 caracteres alfanuméricos cuyos dos últimos son dígitos de
    ''' control ISO 7064 MOD 97-10.
    ''' </summary>
    Public NotInheritable Class LEI

        Private Sub New()
        End Sub

        Public Shared Function ValidarCodigo(ByVal codigo As String) As Boolean
            If codigo Is Nothing Then Return False
            codigo = codigo.Trim().ToUpperInvariant()
            If codigo.Length <> 20 Then Return False
            If Not Char.IsDigit(codigo(18)) OrElse Not Char.IsDigit(codigo(19)) Then Return False

            ' Cada letra vale su posición más 10 (A=10 ... Z=35); el resto se va reduciendo módulo 97.
            Dim resto As Integer = 0
            For Each c As Char In codigo
                If c >= "0"c AndAlso c <= "9"c Then
                    resto = (resto * 10 + (AscW(c) - AscW("0"c))) Mod 97
                ElseIf c >= "A"c AndAlso c <= "Z"c Then
                    resto = (resto * 100 + (AscW(c) - AscW("A"c) + 10)) Mod 97
                Else
                    Return False
                End If
            Next
            Return resto = 1
        End Function

    End Class

End Namespace
