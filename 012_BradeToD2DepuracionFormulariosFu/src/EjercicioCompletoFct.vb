' Returns 1 when the two date arguments span exactly one year with the end date included. It
' returns 0 otherwise, or when either argument is empty.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


Public Class EjercicioCompletoFct
    Inherits MathFunction

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr(CDec(0))

        If String.IsNullOrEmpty(pArg(0).ValStr) OrElse String.IsNullOrEmpty(pArg(1).ValStr) Then
            Return res
        End If

        Dim desde As Date = pArg(0).Data
        Dim hasta As Date = pArg(1).Data
        Dim mas_un_dia As New TimeSpan(1, 0, 0, 0)

        ' Adding one day turns an inclusive end into the start of the next period. A start on day
        ' 1 of month M in year Y and an end on the day before that in year Y+1 becomes day 1,
        ' month M, year Y+1, which matches.
        hasta = hasta + mas_un_dia

        If hasta.Day = desde.Day AndAlso hasta.Month = desde.Month AndAlso hasta.Year = desde.Year + 1 Then
            res.Valor = 1
        End If

        Return res

    End Function

    Public Overrides Function getDescription() As String
        Return "Devuelve 1 si el periodo entre la fecha de inicio y la fin comprende un año"
    End Function

    Public Overrides Function getHelpString() As String
        Return "EjercicioCompleto(<fecha inicio>,<fecha fin>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 2
    End Function

    Public Overrides Function getSymbol() As String
        Return "EjercicioCompleto"
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.Seleccio_opcio
    End Function
End Class
