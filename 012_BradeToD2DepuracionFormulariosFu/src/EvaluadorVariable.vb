Imports System.Runtime.CompilerServices
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions

''' <summary>
''' Valor de una variable del mapa, como lo da evaluate(varMap, 0, Nothing).
''' </summary>
Friend Module EvaluadorVariable

    <Extension>
    Friend Function evaluate(ByVal item As IMathExprItemEvaluator, ByVal varMap As IVariableMap) As IValorCampExpr
        Return item.evaluate(varMap, 0, Nothing)
    End Function

End Module
