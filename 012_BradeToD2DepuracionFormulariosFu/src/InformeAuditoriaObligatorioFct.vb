' Returns 1 when both the current and the previous year exceed at least two of three limits on
' assets, turnover and average staff, and 0 otherwise. Money arguments are first scaled by a
' factor chosen from the flags C9002 and C9003; staff counts are not scaled. The limits depend on
' the year held in variable EJER.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


Public Class InformeAuditoriaObligatorioFct
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr

        ' A factor of 1 means plain units. C9003 is checked after C9002, so if both are nonzero
        ' the factor is 1000000.
        Dim factor As Decimal = 1

        Dim res As New ValorCampExpr(0)

        Dim var As IVariableEvaluator

        var = varMap.GetVar("C9002")
        If var IsNot Nothing Then
            If var.evaluate(varMap).Valor <> 0 Then
                factor = 1000
            End If

        End If

        var = varMap.GetVar("C9003")
        If var IsNot Nothing Then
            If var.evaluate(varMap).Valor <> 0 Then
                factor = 1000000
            End If

        End If

        ' For example, an asset figure of 3000 with only C9002 set becomes 3000000.
        Dim activo_actual As Decimal = pArg(0).Valor * factor
        Dim activo_anterior As Decimal = pArg(1).Valor * factor
        Dim cifra_negocios_actual As Decimal = pArg(2).Valor * factor
        Dim cifra_negocios_anterior As Decimal = pArg(3).Valor * factor
        Dim personal_actual As Decimal = pArg(4).Valor
        Dim personal_anterior As Decimal = pArg(5).Valor

        Dim limit_activo As Decimal
        Dim limit_cifra_negocios As Decimal
        Dim limit_personal As Decimal

        '	a partir de 1-1-2008 sólo serán obligatorios los informes de gestión y auditoría si contemporáneamente superan dos de los
        '	límites que se señalan para el activo, la cifra de negocios y el personal medio (10% más o menos)?

        '	las cantidades respectivas deben ser: 2,850 millones para el Activo, 5,700 millones para la cifra de negocios y 50 para el personal medio."
        If CInt(varMap.GetVar("EJER").evaluate(varMap).Valor) >= 2008 Then
            limit_activo = 2850000
            limit_cifra_negocios = 5700000
            limit_personal = 50
        End If

        ' The comparisons are strict, so a value equal to a limit does not count. Example: assets
        ' of 3000000 are over 2850000, turnover of 1000000 is not over 5700000, and staff of 60 is
        ' over 50. That gives two of three, so that year passes.
        If (MinimoDosCiertos(activo_actual > limit_activo, cifra_negocios_actual > limit_cifra_negocios, personal_actual > limit_personal) _
               AndAlso MinimoDosCiertos(activo_anterior > limit_activo, cifra_negocios_anterior > limit_cifra_negocios, personal_anterior > limit_personal)) Then

            res.Valor = 1
        End If

        Return res

    End Function

    ''' <summary>
    ''' Returns True when at least two of the three conditions hold.
    ''' </summary>
    Private Function MinimoDosCiertos(ByVal cond1 As Boolean, ByVal cond2 As Boolean, ByVal cond3 As Boolean) As Boolean
        Dim cont As Integer = 0

        If cond1 Then cont += 1
        If cond2 Then cont += 1
        If cond3 Then cont += 1

        If cont > 1 Then Return True

        Return False
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve un booleano indicando si informe de auditoría es obligatorio."
    End Function

    Public Overrides Function getHelpString() As String
        Return "InformeAuditoriaObligatorio(<Activo actual>, <Activo anterior>, <Cifra Negocios actual>, <Cifra Negocios anterior>, <Personal actual>, Personal anterior>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 6
    End Function

    Public Overrides Function getSymbol() As String
        Return "InformeAuditoriaObligatorio"
    End Function
End Class
