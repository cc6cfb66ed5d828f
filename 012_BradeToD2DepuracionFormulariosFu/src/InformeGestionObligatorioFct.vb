Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


''' <summary>
''' This uses the same two-year, two-of-three rule as InformeAuditoriaObligatorioFct, but with
''' higher money limits.
''' </summary>
Public Class InformeGestionObligatorioFct
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr

        ' When both C9002 and C9003 are set, C9003 wins and the amounts are multiplied by
        ' 1,000,000.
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

        ' The inputs may be in units, thousands or millions. The factor brings them to units
        ' before they are compared with the limits below.
        Dim activo_actual As Decimal = pArg(0).Valor * factor
        Dim activo_anterior As Decimal = pArg(1).Valor * factor
        Dim cifra_negocios_actual As Decimal = pArg(2).Valor * factor
        Dim cifra_negocios_anterior As Decimal = pArg(3).Valor * factor
        ' Staff counts are compared as given and never scaled.
        Dim personal_actual As Decimal = pArg(4).Valor
        Dim personal_anterior As Decimal = pArg(5).Valor

        Dim limit_activo As Decimal
        Dim limit_cifra_negocios As Decimal
        Dim limit_personal As Decimal

        'Art. 37, apartado 1 del Reglamento del Registro Mercantil
        'has creado el campo calculado :Informe obligatorio. En él se tiene:
        '"si informe de auditoría y gestión son obligatorios (|informe_auditoria_obligatorio(actual.activo_total, anterior.activo_total, actual.cifra_negocios, 
        '‘‘‘anterior.cifra_negocios, actual.num_media_trabaj, anterior.num_media_trabaj)||informe_gestion_obligatorio (actual.activo_total, anterior.activo_total, 
        '‘‘‘actual.cifra_negocios, anterior.cifra_negocios, actual.num_media_trabaj, anterior.num_media_trabaj) =1|)*010 =01"

        '	a partir de 1-1-2008 sólo serán obligatorios los informes de gestión y auditoría si contemporáneamente superan dos de los
        '	límites que se señalan para el activo, la cifra de negocios y el personal medio (10% más o menos)?

        '	las cantidades respectivas deben ser: 4 millones para el Activo, 8 millones para la cifra de negocios y 50 para el personal medio."
        If CInt(varMap.GetVar("EJER").evaluate(varMap).Valor) >= 2008 Then
            limit_activo = 4000000
            limit_cifra_negocios = 8000000
            limit_personal = 50
        End If

        ' Both years must exceed two of the limits, and every comparison is strict. For
        ' example, assets of 5,000,000 and 9,000,000 in turnover give 1 if the previous year
        ' also exceeded two limits. If one year has only 60 staff and assets of 4,000,000,
        ' that year fails.
        If (MinimoDosCiertos(activo_actual > limit_activo, cifra_negocios_actual > limit_cifra_negocios, personal_actual > limit_personal) _
                  AndAlso _
                 MinimoDosCiertos(activo_anterior > limit_activo, cifra_negocios_anterior > limit_cifra_negocios, personal_anterior > limit_personal)) Then

            res.Valor = 1
        End If

        Return res

    End Function

    ''' <summary>
    ''' Returns True when at least two of the three conditions hold. This is a copy of the audit
    ''' helper, so change both if the rule changes.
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
        Return "Función que devuelve un booleano indicando si el informe de gestión es obligatorio."
    End Function

    Public Overrides Function getHelpString() As String
        Return "InformeGestionObligatorio(<Activo actual>, <Activo anterior>, <Cifra Negocios actual>, <Cifra Negocios anterior>, <Personal actual>, Personal anterior>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 6
    End Function

    Public Overrides Function getSymbol() As String
        Return "InformeGestionObligatorio"
    End Function

End Class
