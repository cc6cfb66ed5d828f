' Defines two expression functions for the math expression framework. M takes one argument and
' returns it wrapped in a new ValorCampExpr. T takes no arguments and evaluates the TRIM entry of
' the variable map.
Option Strict On
Option Explicit On

Imports Galvelor.alviLia.Expresions
Imports Galvelor.AlviLia

Public Class MFct
    Inherits MathFunction

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        ' The value is passed through as-is, and no conversion is applied here.
        Return New ValorCampExpr(pArg(0))
    End Function

    Public Overrides Function getDescription() As String
        Return "Función de Conversión de moneda"
    End Function

    Public Overrides Function getHelpString() As String
        Return "M(valor_a_convertir)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "M"
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.funcionConversioMoneda
    End Function

End Class


Public Class TFct
    Inherits MathFunction

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        ' TRIM must be stored as an IMathExprItemEvaluator. It is evaluated with zero arguments
        ' and no argument array. Any other stored type makes DirectCast throw, which nothing here
        ' catches. An absent TRIM yields 0 flagged FUNCTION_EXECUTION_ERROR.
        If varMap.ExistVar("TRIM") Then
            Return New ValorCampExpr(DirectCast(varMap.GetVar("TRIM"), Global.Galvelor.AlviLia.Expresions.IMathExprItemEvaluator).evaluate(varMap, 0, Nothing))
        Else
            Return New ValorCampExpr(0, IValorCampExpr.EEvalException.FUNCTION_EXECUTION_ERROR)
        End If
    End Function

    Public Overrides Function getDescription() As String
        Return "Función de acceso al trimestre"
    End Function

    Public Overrides Function getHelpString() As String
        Return "T"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 0
    End Function
    Public Overrides Function AjudaSintaxis() As String
        Return " T "
    End Function
    Public Overrides Function PosAjudaSintaxis() As Integer
        Return 3
    End Function


    Public Overrides Function getSymbol() As String
        Return "T"
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.fechaTrimestreImporteClaves
    End Function

End Class
