' Returns the current calendar year from the system clock as an integer-typed value and takes no
' arguments. isConstant returns False for this function.
Imports Galvelor.AlviLia.Expresions
Imports Galvelor.AlviLia


Public Class ObtenerAñoActualFct
	Inherits MathFunction


	Public Overrides Function isConstant() As Boolean
		Return False
	End Function

	Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr()
        res.VisuTipus = EVisuTipus.Sencer
        ' Now is local time, so the year follows the machine's local date.
        res.Valor = Now.Year
        Return res
    End Function

    Public Overrides Function getDescription() As String
        Return "Obtiene el año actual. Devuelve un entero"
    End Function

    Public Overrides Function getHelpString() As String
        Return "ObtenerAñoActual()"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 0
    End Function

    Public Overrides Function getSymbol() As String
        Return "ObtenerAñoActual"
    End Function

End Class
