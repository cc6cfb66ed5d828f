' Returns a text label for the type of one questionnaire section, read from a digit string held in
' variable C8081010. The constant argument picks a zero-based position in that string, and
' AnalisiDigits turns the digit there into a label. SemanticCheck limits the argument to the five
' section names at parse time. HayAdjuntosFct reads the same variable at later positions.
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.Expresions
Imports System.Collections


Public Class TipoCuestFct
    Inherits MathFunction


    Public Overrides Function isConstant() As Boolean
        Return False
    End Function

    Public Overrides Function evaluate(ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr) As IValorCampExpr
        ' Any path not matched below leaves this empty string as the result, including an absent
        ' C8081010.
        Dim res As New ValorCampExpr(String.Empty)

        Dim varPro As IVariableEvaluator = varMap.GetVar("C8081010")

        If varPro Is Nothing Then
            Return res
        End If

        Dim varProVal As IValorCampExpr = varPro.evaluate(varMap)

        ' The positions are Balance 0, Cuenta de resultados 1, Memoria 2, Patrimonio neto 3 and
        ' Flujos de efectivo 4. This order differs from the one listed in getHelpString. Name
        ' matching is exact and case-sensitive.
        Select Case pArg(0).ValStr
            Case "Balance"
                res.ValStr = AnalisiDigits(0, varProVal.ValStr)
            Case "Cuenta de resultados"
                res.ValStr = AnalisiDigits(1, varProVal.ValStr)
            Case "Memoria"
                res.ValStr = AnalisiDigits(2, varProVal.ValStr)
            Case "Patrimonio neto"
                res.ValStr = AnalisiDigits(3, varProVal.ValStr)
            Case "Flujos de efectivo"
                res.ValStr = AnalisiDigits(4, varProVal.ValStr)
            Case Else
                res.ValStr = String.Empty
        End Select

        Return res

    End Function

    ''' <summary>
    ''' A string shorter than digit+1 characters gives an empty label. Example: for "2103" and digit
    ''' 1, the character is "1", giving "Normal"; digit 4 is past the end and gives an empty string.
    ''' The digit "0", and any character other than 1 to 6, also give an empty label.
    ''' </summary>
    Private Function AnalisiDigits(ByVal digit As Integer, ByVal str As String) As String
        If str.Length <= digit Then
            Return String.Empty
        End If
        Dim digitTest As String = str.Substring(digit, 1)
        Select Case digitTest
            Case "0"
                Return String.Empty
            Case "1"
                Return "Normal"
            Case "2"
                Return "Abreviado"
            Case "3"
                Return "Pymes"
            Case "4"
                Return "Consolidado"
            Case "5"
                Return "ConsolidadoESEF"
            Case "6"
                Return "Emprendedor"
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Overrides Function getDescription() As String
        Return "Función que devuelve el tipo de cada apartado del depósito"
    End Function

    Public Overrides Function getHelpString() As String
        Return "TipoCuest(<apartado del cuestionario: 'Balance';'Cuenta de resultados';'Patrimonio neto';'Memoria';'Flujos de efectivo'>)"
    End Function

    Public Overrides Function getNbArgs() As Integer
        Return 1
    End Function

    Public Overrides Function getSymbol() As String
        Return "TipoCuest"
    End Function

    Public Overrides Function SemanticCheck(ByVal pos As Integer, ByVal excepcions As IList, ByVal varMap As IVariableMap, ByVal nbArgs As Integer, ByVal pArg() As IValorCampExpr, ByVal iArg As IList) As Boolean
        'El primer paràmetre ha de ser constant i ha de contenir 'Balance' o 'Cuenta de resultados' o 'Patrimonio neto' o 'Memoria' o 'Flujos de efectivo'
        If iArg(0) IsNot Nothing Then
            'El Param 1 ha de ser constant
            LoadException(excepcions, EParsingExceptionID.FunctionParamTypeNotValid, pos, getSymbol(), "El parámetro 1 debe ser constante")
            Return False
        End If

        ' These names must match evaluate's Select Case exactly. A new section has to be added
        ' here, in evaluate and in getHelpString.
        If pArg(0).ValStr <> "Balance" AndAlso
            pArg(0).ValStr <> "Cuenta de resultados" AndAlso
            pArg(0).ValStr <> "Patrimonio neto" AndAlso
            pArg(0).ValStr <> "Memoria" AndAlso
            pArg(0).ValStr <> "Flujos de efectivo" Then

            LoadException(excepcions, EParsingExceptionID.FunctionParamTypeNotValid, pos, getSymbol, "El parámetro 1 no corresponde con los valores esperados")
            Return False
        End If

        Return True
    End Function

    Public Overrides Function getCategory() As IMathExprItemEvaluator.EItemCategory
        Return IMathExprItemEvaluator.EItemCategory.Seleccio_opcio
    End Function

End Class
