' Exposes CIF checking as a one-argument expression function, passing the argument's string to
' Comprobar_CIF_NIF_NIE and mapping its boolean result to a numeric 1 or 0.
Imports Galvelor.AlviLia.Expresions
Imports Galvelor.AlviLia

Public Class ValidaCIF
    Inherits MathFunction

    Public Overrides Function getDescription() As String
        Return "Valida el CIF. Devuelve cierto (1) si es correcto, falso (0) en caso contrario." 'Comprueba si el CIF es valido
    End Function

    Public Overrides Function getHelpString() As String
        Return "ValidaCIF(<CIF a validar>)"
    End Function

    Public Overloads Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "ValidaCIF"
    End Function

    Public Overrides Function isConstant() As Boolean
        Return True
    End Function

    Public Overrides Function evaluate(ByVal varMap As AlviLia.IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As AlviLia.IValorCampExpr) As AlviLia.IValorCampExpr

        Dim el_CIF As String = pArg(0).ValStr
        ' The result defaults to 0 and becomes 1 only when the check passes, so a rejected string
        ' returns 0; only pArg(0) is read, with varMap and nbArgs left unused.
        Dim valor As New ValorCampExpr(0D)

        If Not Galvelor.GARRATRA.Utiles.NIF.Comprobar_CIF_NIF_NIE(el_CIF) Then
            Return valor
        Else
            valor.Valor = 1D
            Return valor
        End If

    End Function
End Class
