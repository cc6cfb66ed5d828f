' Function contract: an expression item evaluator that also reports its argument count.
Namespace Expresions
Public Interface IMathFunction
    Inherits IMathExprItemEvaluator
    Function getNbArgs() As Integer
End Interface
End Namespace
