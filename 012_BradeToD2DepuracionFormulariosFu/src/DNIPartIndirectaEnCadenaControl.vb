' Returns 1 when the text argument is found, ignoring case, among the variables C8210020 through
' C8210059, or when no search is made; otherwise it returns 0.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


Public Class DNIPartIndirectaEnCadenaControl
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr(0)
        Dim dni As String = pArg(0).ValStr
        Dim partInd As Decimal = pArg(1).Valor

        ' The search runs only when the text is non-empty and the second argument is positive. An
        ' empty text, or a value of 0 or less, yields 1 straight away.
        If Not String.IsNullOrEmpty(dni) AndAlso partInd > 0 Then
            ' There are forty names, each built as "C" plus the number, for example "C8210020".
            ' Absent variables are skipped, and the first match returns 1.
            For i As Integer = 8210020 To 8210059
                Dim var As IVariableEvaluator = varMap.GetVar("C" & i)
                If var IsNot Nothing Then
                    If var.evaluate(varMap).ValStr.ToUpper() = dni.ToUpper() Then
                        res.Valor = 1
                        Return res
                    End If
                End If
            Next
        Else
            res.Valor = 1
            Return res
        End If

        Return res
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve un booleano indicando si un DNI con participación indirecta se ha especificado en la cadena de control."
    End Function

    Public Overrides Function getHelpString() As String
        Return "DNIPartIndirectaEnCadenaControl(<DNI>, <% Participación indirecta>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 2
    End Function

    Public Overrides Function getSymbol() As String
        Return "DNIPartIndirectaEnCadenaControl"
    End Function

End Class
