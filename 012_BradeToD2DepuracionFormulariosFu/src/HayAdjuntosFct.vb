' Returns 1 when the attachment named by the constant argument is flagged in the digit string held
' by variable C8081010, and 0 otherwise. Each name maps to one character position, and only the
' character "1" there counts as present. SemanticCheck rejects any other name at parse time, so
' evaluate's Case Else is a fallback. TipoCuestFct reads the same variable at positions 0 to 4.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions
Imports System.Collections


Public Class HayAdjuntosFct
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        Dim res As New ValorCampExpr(CDec(0))

        Dim varPro As IVariableEvaluator = varMap.GetVar("C8081010")

        ' If C8081010 is absent, the result stays 0.
        If varPro Is Nothing Then
            Return res
        End If

        Dim varProVal As IValorCampExpr = varPro.evaluate(varMap)

        ' The positions used are 6 to 10, 21 and 23. The match on the name is exact and
        ' case-sensitive.
        Select Case pArg(0).ValStr
            Case "Autocartera"
                res.Valor = AnalisiDigitsAdjunts(8, varProVal.ValStr)
            Case "Informe de gestión"
                res.Valor = AnalisiDigitsAdjunts(6, varProVal.ValStr)
            Case "Informe de auditoría"
                res.Valor = AnalisiDigitsAdjunts(7, varProVal.ValStr)
            Case "SICAV"
                res.Valor = AnalisiDigitsAdjunts(10, varProVal.ValStr)
            Case "Anuncios de convocatoria"
                res.Valor = AnalisiDigitsAdjunts(9, varProVal.ValStr)
            Case "ESEF"
                res.Valor = AnalisiDigitsAdjunts(21, varProVal.ValStr)
            Case "ISPXP"
                res.Valor = AnalisiDigitsAdjunts(23, varProVal.ValStr)
            Case Else
                res.Valor = 0
        End Select

        Return res

    End Function

    ''' <summary>
    ''' digit is a zero-based index. A string of length 22 has positions 0 to 21, so asking for 23
    ''' returns 0 without an out-of-range error, while 21 reads the last character.
    ''' </summary>
    Private Function AnalisiDigitsAdjunts(ByVal digit As Integer, ByVal str As String) As Integer
        If str.Length <= digit Then
            Return 0
        End If
        Dim digitTest As String = str.Substring(digit, 1)
        Select Case digitTest
            Case "0"
                Return 0
            Case "1"
                Return 1
            Case Else
                Return 0
        End Select
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve el tipo de cada apartado del depósito"
    End Function

    Public Overrides Function getHelpString() As String
        Return "HayAdjuntos(<adjunto a consultar: 'Autocartera', 'Informe de gestión', 'Informe de auditoría', 'SICAV', 'Anuncios de convocatoria', 'ESEF', 'ISPXP'>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "HayAdjuntos"
    End Function

    Public Overrides Function SemanticCheck(ByVal pos As Integer, ByVal excepcions As IList, ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr, ByVal iArg As IList) As Boolean
        ' A non-Nothing entry for the first argument in iArg is reported as a non-constant
        ' argument, and the check stops there.
        If iArg(0) IsNot Nothing Then
            'El Param 1 ha de ser constant
            LoadException(excepcions, EParsingExceptionID.FunctionParamTypeNotValid, pos, getSymbol(), "El parámetro 1 debe ser constante")
            Return False
        End If

        ' This list must match the names in evaluate's Select Case. A new name has to be added
        ' here, in evaluate and in getHelpString.
        If pArg(0).ValStr <> "Autocartera" AndAlso
            pArg(0).ValStr <> "Informe de gestión" AndAlso
            pArg(0).ValStr <> "Informe de auditoría" AndAlso
            pArg(0).ValStr <> "SICAV" AndAlso
            pArg(0).ValStr <> "Anuncios de convocatoria" AndAlso
            pArg(0).ValStr <> "ESEF" AndAlso
            pArg(0).ValStr <> "ISPXP" Then

            LoadException(excepcions, EParsingExceptionID.FunctionParamTypeNotValid, pos, getSymbol, "El parámetro 1 no corresponde con los valores esperados")
            Return False
        End If

        Return True
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.Seleccio_opcio
    End Function

End Class
