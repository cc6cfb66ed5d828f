' Operator contract: an evaluator that adds a precedence and a one-argument flag.
Namespace Expresions
Public Interface IMathOperator
    Inherits IMathExprItemEvaluator
    Function getPrecedence() As IMathExprItemEvaluator.EMathOpPrecedence
    Function oneArgumentOp() As Boolean
End Interface
End Namespace
