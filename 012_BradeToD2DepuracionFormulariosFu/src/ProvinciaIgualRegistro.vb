' Returns 1 when the first two digits of a postal code match those of a register code, after both
' are trimmed and left-padded with zeros to five characters. An empty or null argument gives 0.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions

Public Class ProvinciaIgualRegistro
    Inherits MathFunction

    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr(CDec(0))
        ' A string of only spaces passes this check, trims to empty and pads to "00000", whose
        ' prefix is "00".
        If String.IsNullOrEmpty(pArg(0).ValStr) OrElse String.IsNullOrEmpty(pArg(1).ValStr) Then
            Return res
        End If
        ' Both arguments are five-digit codes and are padded to 5 digits. For example, "8001" and
        ' "08001" become "08001" and "08001", which match.
        Dim provCP As String = Trim(pArg(0).ValStr).PadLeft(5, "0"c)
        Dim cpReg As String = Trim(pArg(1).ValStr).PadLeft(5, "0"c)
        ' Example: "8001" and "28001" give the prefixes "08" and "28", so the result stays 0.
        If provCP.Substring(0, 2) = cpReg.Substring(0, 2) Then
            res.Valor = 1
        End If
        Return res
    End Function

    Public Overrides Function getDescription() As String
        Return "Devuelve 1 si el código postal corresponde al código del registro"
    End Function

    Public Overrides Function getHelpString() As String
        Return "ProvinciaIgualRegistro(<codigo postal>,<codigo registro>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 2
    End Function


    Public Overrides Function getSymbol() As String
        Return "ProvinciaIgualRegistro"
    End Function

End Class
