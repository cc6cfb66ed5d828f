' Returns 1 when the argument text matches the value of one of four string variables and the
' numeric variable paired with it is positive, and 0 otherwise. evaluate tries the pairs
' C8211000/C8216000 through C8211003/C8216003 in order, and Valida decides each pair.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


Public Class DNICadenaControlEnPartIndirecta
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr(0)
        ' If this string is empty or null, Valida returns True on the first pair without reading
        ' any variable, so the result is 1.
        Dim dniCadena As String = pArg(0).ValStr

        ' The pairs are tried in order, and the first accepted pair returns 1. Each string
        ' variable C82110nn is paired with the numeric variable C82160nn that has the same suffix.
        If Valida(varMap, dniCadena, "C8211000", "C8216000") Then
            res.Valor = 1 : Return res
        ElseIf Valida(varMap, dniCadena, "C8211001", "C8216001") Then
            res.Valor = 1 : Return res
        ElseIf Valida(varMap, dniCadena, "C8211002", "C8216002") Then
            res.Valor = 1 : Return res
        ElseIf Valida(varMap, dniCadena, "C8211003", "C8216003") Then
            res.Valor = 1 : Return res
        Else
            Return res
        End If
    End Function

    ''' <summary>
    ''' Both variables of the pair must exist. The string compare ignores case through ToUpper. The
    ''' number must be strictly above zero, so 0 or a negative value fails the pair.
    ''' </summary>
    Private Function Valida(varMap As IVariableMap, dniCadena As String, codDNI As String, codPartInd As String) As Boolean
        If Not String.IsNullOrEmpty(dniCadena) Then
            Dim var As IVariableEvaluator
            var = varMap.GetVar(codDNI)
            If var Is Nothing OrElse Not var.evaluate(varMap, 0, Nothing).ValStr.ToUpper() = dniCadena.ToUpper() Then Return False
            var = varMap.GetVar(codPartInd)
            If var Is Nothing OrElse Not var.evaluate(varMap, 0, Nothing).Valor > 0 Then Return False
            Return True
        Else
            Return True
        End If
    End Function


    Public Overrides Function getDescription() As String
        Return "Función que devuelve un booleano indicando si un DNI de la cadena de control se ha especificado con participación indirecta"
    End Function

    Public Overrides Function getHelpString() As String
        Return "DNICadenaControlEnPartIndirecta(<DNI>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "DNICadenaControlEnPartIndirecta"
    End Function

End Class
