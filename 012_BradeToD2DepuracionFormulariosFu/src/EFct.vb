Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions


''' <summary>
''' Expression function with symbol "E" and no arguments, whose value is the variable EJER taken
''' from the map passed to evaluate.
''' </summary>
Public Class EFct
    Inherits MathFunction


    ''' <summary>
    ''' The function is flagged constant because EJER does not change during one evaluation.
    ''' </summary>
    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' nbArgs and pArg are never read, so the result depends only on varMap.
    ''' </summary>
    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr

        ' If EJER is absent, the function returns 0 marked VariableNotFound instead of
        ' throwing.
        If varMap.ExistVar("EJER") Then
            ' The EJER entry is evaluated against the same varMap rather than read as a literal,
            ' and the result is wrapped in a new ValorCampExpr.
            Return New ValorCampExpr(varMap.GetVar("EJER").evaluate(varMap))
        Else

            Dim res As New ValorCampExpr(CDec(0))
            res.Exception = IValorCampExpr.EEvalException.VariableNotFound
            Return res
        End If
    End Function

    Public Overrides Function getDescription() As String
        Return "Función de acceso al ejercicio"
    End Function

    Public Overrides Function getHelpString() As String
        Return "E"
    End Function

    Public Overrides Function getNbArgs() As Integer
        ' Zero, which matches evaluate ignoring pArg.
        Return 0
    End Function


    Public Overrides Function AjudaSintaxis() As String
        Return " E "
    End Function

    Public Overrides Function PosAjudaSintaxis() As Integer
        ' 3 equals the length of the " E " string returned by AjudaSintaxis.
        Return 3
    End Function

    Public Overrides Function getSymbol() As String
        Return "E"
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.CampsExpedient
    End Function


End Class
