' Evaluates and reformats calculator expressions with one evaluator. The constructor creates it
' and loads it with a named operator set, and both public methods reuse it. Both methods replace
' every comma with a dot before the text reaches the evaluator. EvaluaExpressioCalculadora
' compiles and then evaluates, turning each outcome into a ResultatEvaluacio instead of throwing.
' FormatejaExpressio rebuilds the text from the evaluator's execution stack, ordered by source
' position, and puts back the original parentheses between items. On any failure it returns the
' input unchanged.
Imports System.Text

Imports Galvelor.AlviLia.Expresions
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Galvelor.alviLia.Visor.Base
Imports System.Globalization

Public Class UtilCalculExpresions
    ''' <summary>
    ''' Created once in New and used by every call of both methods.
    ''' </summary>
    Dim evaluador As clsEvaluadorExpresiones

    Public Sub New()
        MyBase.New()

        'Creamos el compilador y cargamos los operadores
        evaluador = New clsEvaluadorExpresiones()
        evaluador.CargarOperadoresFunciones("NetTramitBool")
    End Sub

    Public Function EvaluaExpressioCalculadora(ByVal expressio As String) As ResultatEvaluacio
        ' The result holder, formula id and FormulValor are new for each call, so no compiled
        ' formula carries over from an earlier call.
        Dim resEvalValor As IValorCampExpr = New ValorCampExpr()
        Dim idf As IdFormul = New IdFormul()
        Dim formValor As New FormulValor(idf)
        Dim compilData As Integer
        Dim compilException As String = ""

        Dim resEval As New ResultatEvaluacio()
        Try
            resEval.descripcioError = ""
            resEval.valor = 0
            expressio = expressio.Replace(","c, "."c)
            ' A compile failure gives ErrorCompilant with the compiler's message. After
            ' evaluation, valor is copied before the exception code is checked, so it is also
            ' filled for ErrorEvaluant.
            If evaluador.CompilarExpresion(expressio, formValor, compilData, compilException) Then
                evaluador.Evaluar(formValor, resEvalValor)

                resEval.valor = resEvalValor.Valor

                If resEvalValor.Exception = IValorCampExpr.EEvalException.EEvalException_Ok Then
                    resEval.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Correcte
                Else
                    resEval.descripcioError = Galvelor.AlviLia.Expresions.CEvalExpr.EEvalException2Str(resEvalValor.Exception)
                    resEval.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.ErrorEvaluant
                End If
            Else
                resEval.descripcioError = compilException
                resEval.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.ErrorCompilant
            End If
        Catch ex As Exception
            resEval.descripcioError = ex.Message
            resEval.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.Excepcio
        End Try

        Return resEval
    End Function

    Public Function FormatejaExpressio(ByVal expressio As String, ByVal format As String, ByVal nfi As NumberFormatInfo) As String
        Dim sb As New StringBuilder()

        Dim idf As IdFormul = New IdFormul()
        Dim formValor As New FormulValor(idf)

        Try
            'Hem de guardar totes les columnes on hi ha un parentesis obert o tancat
            Dim llistaPars As List(Of KeyValuePair(Of Integer, String)) = ObtenirLlistaParentesis(expressio)

            ' Replacing one character with another keeps the length, so the stack positions line
            ' up with the parenthesis indexes taken from the unreplaced text.
            Dim pila As ItemInfoStack = evaluador.ObtenerPilaEjecucionExpresion(expressio.Replace(","c, "."c), formValor, False)
            If Not pila Is Nothing Then

                ' Sorting by exprStrPos restores left-to-right order. SortedList.Add throws on a
                ' duplicate position, and the outer Catch then returns the input.
                Dim ordenat As New SortedList(Of Integer, SItemInfo)
                For Each item As SItemInfo In pila
                    ordenat.Add(item.exprStrPos, item)
                Next

                ' Starting at -1 lets a parenthesis at index 0 count as lying after the start.
                Dim penultimaPos As Integer = -1

                Dim valorsOperadorsAmbEspai() As Char = New Char() {"+"c, "-"c, "*"c, "/"c, "="c}
                For Each item As SItemInfo In ordenat.Values

                    'Si hi ha parentesins pel mig, els inserim
                    InsertarParentesis(llistaPars, sb, penultimaPos, item.exprStrPos)

                    ' Evaluated items are operands, printed with the caller's format and
                    ' NumberFormatInfo. For example, 1.5 with '0.00' and a comma-decimal culture
                    ' prints '1,50'. An item without a value prints nothing.
                    If item.isEvaluated Then
                        If Not item.val Is Nothing Then
                            sb.Append(item.val.Valor.ToString(format, nfi))
                        End If
                    Else
                        Dim avaluadorItem As IMathExprItemEvaluator = item.pEval

                        ' A symbol containing +, -, *, / or = gets a space on each side only when
                        ' it takes more than one argument. A one-argument use stays attached to
                        ' its operand.
                        If avaluadorItem.getSymbol().IndexOfAny(valorsOperadorsAmbEspai) >= 0 AndAlso item.nbArgs > 1 Then

                            sb.Append(" ")
                            sb.Append(avaluadorItem.getSymbol())
                            sb.Append(" ")
                        Else
                            sb.Append(avaluadorItem.getSymbol())
                        End If
                    End If

                    penultimaPos = item.exprStrPos
                Next

                ' Flushes the remaining parentheses up to the end of the input; since the bound is
                ' exclusive, a ')' at the last index is still included.
                InsertarParentesis(llistaPars, sb, penultimaPos, expressio.Length)

                Return sb.ToString()

            Else
                ' Without an execution stack, the input comes back unformatted.
                Return expressio
            End If

        Catch
            Return expressio
        End Try

    End Function

    ''' <summary>
    ''' Collects every '(' and ')' with its index, in ascending order, which InsertarParentesis
    ''' relies on.
    ''' </summary>
    Private Function ObtenirLlistaParentesis(ByVal exp As String) As List(Of KeyValuePair(Of Integer, String))
        Dim llistaPars As New List(Of KeyValuePair(Of Integer, String))()
        Dim c As Char
        For i As Integer = 0 To exp.Length - 1
            c = exp(i)
            If c = "("c OrElse c = ")"c Then
                llistaPars.Add(New KeyValuePair(Of Integer, String)(i, c))
            End If
        Next
        Return llistaPars
    End Function

    ''' <summary>
    ''' Appends, front first, the parentheses whose index lies strictly between anteriorPos and
    ''' actualPos, and removes them from the list. It stops at the first one outside that range. For
    ''' example, with the list (0,'('),(6,')'), anteriorPos -1 and actualPos 1, it appends '(' and
    ''' leaves ')' for a later call.
    ''' </summary>
    Private Sub InsertarParentesis(ByVal llistaPars As List(Of KeyValuePair(Of Integer, String)), ByVal sb As StringBuilder, ByVal anteriorPos As Integer, ByVal actualPos As Integer)
        Dim posPars As KeyValuePair(Of Integer, String)

        While llistaPars.Count > 0

            posPars = llistaPars(0)
            If posPars.Key > anteriorPos AndAlso posPars.Key < actualPos Then
                sb.Append(posPars.Value)
                llistaPars.RemoveAt(0)
            Else
                Exit While
            End If
        End While
    End Sub
End Class
