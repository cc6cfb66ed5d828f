' Exposes CNAE checking as a one-argument expression function: the argument's string is validated
' by CodigoCNAEValido and the boolean outcome is mapped to a numeric 1 or 0.
Imports Galvelor.AlviLia.Expresions
Imports Galvelor.AlviLia

Public Class ValidaCNAE
    Inherits MathFunction

    Public Overrides Function getDescription() As String
        Return "Valida el CNAE. Devuelve cierto (1) si es correcto, falso (0) en caso contrario."
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaCNAE(<CNAE a validar>)"
    End Function

    Public Overloads Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaCNAE"
    End Function

    Public Overrides Function evaluate(ByVal varMap As AlviLia.IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As AlviLia.IValorCampExpr) As AlviLia.IValorCampExpr

        Dim el_CNAE As String = pArg(0).ValStr
        Dim valor As New ValorCampExpr(0D)

        ' Besides the code itself, the check receives Constantes.EjercicioAplicacion, a shared
        ' value not taken from varMap or the arguments; a failed check returns the preset 0,
        ' otherwise 1.
        If Not BradeTo.D2.Utiles.clsCnaes.CodigoCNAEValido(el_CNAE, BradeTo.D2.Utiles.Constantes.EjercicioAplicacion) Then
            Return valor
        Else
            valor.Valor = 1D
            Return valor
        End If

    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function
End Class
