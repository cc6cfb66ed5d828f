Imports Galvelor.AlviLia.Expresions

''' <summary>
''' A variable is an expression item that can also take a value through setVal.
''' </summary>
Public Interface IVariableEvaluator
    Inherits IMathExprItemEvaluator
    ''' <summary>
    ''' Assigna el valor 
    ''' </summary>
    ''' <param name="pVal"></param>
    ''' <remarks></remarks>
    Sub setVal(ByVal pVal As IValorCampExpr)
    Function getNbArgs() As Integer
End Interface
