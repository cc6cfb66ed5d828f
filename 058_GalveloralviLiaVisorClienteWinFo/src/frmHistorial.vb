' Shows a numbered history of calculator steps in a grid, each row holding an expression and its
' result, and lets the user edit or delete a step through the fourth and fifth columns. Calc must
' be set before OperacionesDesglose is filled, because loading the list evaluates the last row
' through it. Steps form a chain: a row follows the previous one when its expression starts with
' that row's result. Edits and deletions push a changed result down that chain by rewriting the
' leading value of later rows and re-evaluating them. The grid is then recolored and the last row
' is evaluated again into ValorFinal.
Imports Galvelor.alviLia.Visor.Negocio

Public Class frmHistorial

    ''' <summary>
    ''' Result of evaluating the last row; it stays at 0 when the grid is empty or that evaluation
    ''' fails.
    ''' </summary>
    Dim _ValorFinal As Decimal
    Dim _Calc As Calculo

    ''' <summary>
    ''' The value is only displayed in lblClave and is not kept anywhere else in the form.
    ''' </summary>
    Public WriteOnly Property CodigoClave() As String
        Set(ByVal value As String)
            lblClave.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Converts between the grid and "expression = result" strings in the same format both ways, so
    ''' a list that is read back can be passed to the setter again.
    ''' </summary>
    Public Property OperacionesDesglose() As List(Of String)

        Get

            Dim lista As New List(Of String)

            ' Each row must have values in columns 1 and 2, since ToString is called on them
            ' directly.
            For Each fila As DataGridViewRow In Me.DataGridView1.Rows

                Dim exp As String

                exp = String.Format("{0} = {1}", _
                    fila.Cells.Item(1).Value.ToString().Trim, _
                    fila.Cells.Item(2).Value.ToString().Trim)

                lista.Add(exp)

            Next

            Return lista

        End Get

        Set(ByVal lista As List(Of String))

            Dim campoOrden As Integer
            Dim campoExpresion As String
            Dim campoResultado As String
            Dim splitted() As String

            ' Order numbers start at 1 and advance only for non-empty strings, so skipped entries
            ' leave no gaps.
            campoOrden = 1
            Me.DataGridView1.Rows.Clear()

            For Each exp As String In lista

                If Not String.IsNullOrEmpty(exp) Then

                    campoExpresion = String.Empty
                    campoResultado = String.Empty

                    'Separamos expresión y resultado
                    splitted = exp.Split("="c)
                    ' Only the first two pieces are used: "2+3 = 5" gives expression "2+3" and
                    ' result "5". A string with no '=' gets an empty result, and any text after a
                    ' second '=' is dropped.
                    campoExpresion = splitted(0).Trim
                    If splitted.Length > 1 Then campoResultado = splitted(1).Trim

                    'Añadimos la fila
                    Me.DataGridView1.Rows.Add(New Object() {campoOrden, campoExpresion, campoResultado})
                    campoOrden = campoOrden + 1
                End If

            Next

            ' Coloring and the final value are refreshed only after all rows exist, because both
            ' look at the whole grid.
            EstablecerColoresDataGrid()
            CalcularUltimaExpresion()

        End Set

    End Property

    Public Property ValorFinal() As Decimal
        Get
            Return _ValorFinal
        End Get

        Set(ByVal value As Decimal)
            _ValorFinal = value
        End Set
    End Property

    ''' <summary>
    ''' Evaluator and number formatter used by every recalculation and by the edit path, which call
    ''' it without a null check.
    ''' </summary>
    Public Property Calc() As Calculo
        Get
            Return _Calc
        End Get

        Set(ByVal value As Calculo)
            _Calc = value
        End Set
    End Property

#Region " Calculo "

    ''' <summary>
    ''' Evaluates the expression text of the last row, not its stored result, and writes the outcome
    ''' to ValorFinal and lblValor.
    ''' </summary>
    Private Sub CalcularUltimaExpresion()

        Dim err As ResultatEvaluacio
        Dim expLastRow As String
        Dim IdentificadorOperacion As String

        If Me.DataGridView1.Rows.Count > 0 Then

            IdentificadorOperacion = ""

            'Calculamos la última expresión
            expLastRow = Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(1).Value.ToString

            'Evaluamos la última fila
            err = Me.Calc.CalcularExpresion(expLastRow, IdentificadorOperacion)

            ' On failure the label shows IdentificadorOperacion instead of a number; that variable
            ' starts empty and is passed to CalcularExpresion.
            If err.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.AmbExit Then

                Me.ValorFinal = err.valor
                Me.lblValor.Text = Me.Calc.ConvierteImporteInterno(Me.ValorFinal)

            Else

                Me.ValorFinal = 0
                Me.lblValor.Text = IdentificadorOperacion

            End If

        Else

            ' An empty grid resets to zero without touching Calc.
            Me.ValorFinal = 0
            Me.lblValor.Text = "0"

        End If

    End Sub

    ''' <summary>
    ''' Walks rows from filaInicial to the end, handing each row's old and new result to the next
    ''' row as the value to replace, so one changed result flows down the chain. Example: row 1
    ''' changes from 5 to 7, so row 2 "5*2" becomes "7*2". If Calc gives 14, row 3 is then checked
    ''' against old value 10 and new value 14.
    ''' </summary>
    Private Function RecalcularExpresiones(ByVal filaInicial As Integer, _
        ByVal valorAnterior As String, ByVal valorActual As String) As Boolean

        Dim IdentificadorOperacion As String
        Dim valorRecalculadoAnterior As String

        IdentificadorOperacion = ""
        valorRecalculadoAnterior = ""


        For i As Integer = filaInicial To Me.DataGridView1.RowCount - 1

            If Not RecalcularExpresionLinea(i, _
                    valorAnterior, valorActual, _
                    valorRecalculadoAnterior, _
                    IdentificadorOperacion) Then

                ' Stops at the first row it cannot rewrite; rows already updated keep their new
                ' values and later rows stay as they were.
                Return False

            End If

            valorAnterior = valorRecalculadoAnterior
            valorActual = IdentificadorOperacion

        Next

        Return True

    End Function

    ''' <summary>
    ''' Rewrites one row that starts with valorAnterior so it starts with valorActual, then
    ''' re-evaluates it. The ByRef arguments report the row's previous result and its new one.
    ''' </summary>
    Private Function RecalcularExpresionLinea(ByVal fila As Integer, _
        ByVal valorAnterior As String, ByVal valorActual As String, _
        ByRef valorRecalculadoAnterior As String, _
        ByRef valorRecalculado As String) As Boolean

        Dim IdentificadorOperacion As String
        Dim drow As DataGridViewRow
        Dim expActual As String, expNueva As String
        Dim err As ResultatEvaluacio
        Dim indice As Integer

        IdentificadorOperacion = ""
        drow = Me.DataGridView1.Rows(fila)
        expActual = drow.Cells(1).Value.ToString

        ' A row that already starts with the new value is left alone, and its current result is
        ' passed on as both ByRef outputs.
        If ExpresionEmpiezaValor(expActual, valorActual) Then

            'Nada, ya esta calculada
            valorRecalculadoAnterior = drow.Cells(2).Value.ToString()
            valorRecalculado = valorRecalculadoAnterior
            Return True

        ElseIf ExpresionEmpiezaValor(expActual, valorAnterior) Then

            ' If valorAnterior is empty, ExpresionEmpiezaValor accepts any expression and IndexOf
            ' returns 0, so the new value is simply put in front.
            indice = expActual.IndexOf(valorAnterior)

            If indice >= 0 Then

                expNueva = expActual.Remove(indice, valorAnterior.Length)
                ' Only the first occurrence is swapped: "5*5" with old 5 and new 7 becomes "7*5".
                expNueva = expNueva.Insert(indice, valorActual)

                err = Me.Calc.CalcularExpresion(expNueva, IdentificadorOperacion)

                'Actualizamos la fila
                If err.tipusResultat = ResultatEvaluacio.eResultatEvaluacio.AmbExit Then

                    drow.Cells(1).Value = expNueva
                    valorRecalculado = Me.Calc.ConvierteImporteInterno(err.valor)
                    ' The old result is read before cell 2 is overwritten, so the next row can
                    ' look for it.
                    valorRecalculadoAnterior = drow.Cells(2).Value.ToString()
                    drow.Cells(2).Value = valorRecalculado
                    Return True

                End If

            End If

        End If

        ' Reached when the row starts with neither value or its new expression fails to evaluate;
        ' the row is then left unchanged.
        Return False

    End Function

#End Region

    ''' <summary>
    ''' Colors LightSalmon every row above the lowest row that does not start with its predecessor's
    ''' result, since those rows no longer feed the last row. Example: with four rows where row 3
    ''' does not start with row 2's result, rows 1 and 2 turn salmon and rows 3 and 4 keep the
    ''' default color.
    ''' </summary>
    Private Sub EstablecerColoresDataGrid()

        Dim expAnterior As String
        Dim expActual As String
        Dim colorFila As Color
        Dim todaLaFilaCalculable As Boolean
        Dim filaIncalculableMasAlto As Integer

        todaLaFilaCalculable = True
        filaIncalculableMasAlto = -1
        ' Empty, so the first row always counts as chained.
        expAnterior = ""

        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1

            With Me.DataGridView1.Rows(i)
                expActual = .Cells.Item(1).Value.ToString()

                If Not ExpresionEmpiezaValor(expActual, expAnterior) Then
                    todaLaFilaCalculable = False
                    filaIncalculableMasAlto = i
                End If

                expAnterior = .Cells.Item(2).Value.ToString()
            End With

        Next

        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1

            With Me.DataGridView1.Rows(i)

                If todaLaFilaCalculable OrElse _
                    (Not todaLaFilaCalculable AndAlso i >= filaIncalculableMasAlto) Then

                    ' Nothing here is Color.Empty, which leaves the cell to the grid's default
                    ' back color.
                    colorFila = Nothing

                Else

                    colorFila = Color.LightSalmon

                End If

                .Cells(0).Style.BackColor = colorFila
                .Cells(1).Style.BackColor = colorFila
                .Cells(2).Style.BackColor = colorFila

            End With

        Next

    End Sub

    ''' <summary>
    ''' True when expresion starts with valorAnterior as a whole number, optionally after opening
    ''' parentheses. Example: "(12+3" with "12" passes, while "12+3" with "1" fails because a digit
    ''' follows. An empty valorAnterior always passes.
    ''' </summary>
    Private Function ExpresionEmpiezaValor(ByVal expresion As String, _
        ByVal valorAnterior As String) As Boolean

        Dim spl() As String
        Dim posibleValor As String

        If String.IsNullOrEmpty(valorAnterior) Then Return True

        spl = expresion.Split(New String() {valorAnterior}, StringSplitOptions.None)

        If spl.Length > 1 Then

            ' Only parentheses and spaces may come before the first occurrence.
            posibleValor = spl(0).Trim.Replace("(", "")
            If Not String.IsNullOrEmpty(posibleValor) Then Return False

            posibleValor = spl(1).Trim
            If String.IsNullOrEmpty(posibleValor) Then Return True

            ' A following digit, comma or period means the value is only the start of a longer
            ' number.
            If Not (Char.IsDigit(posibleValor(0)) OrElse _
                posibleValor(0) = ","c OrElse posibleValor(0) = "."c) Then

                Return True

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Column 3 edits a row's expression through frmEditarExpresion and column 4 deletes the row;
    ''' header clicks, with row index -1, are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles DataGridView1.CellClick

        Dim resultado As String
        Dim drow As DataGridViewRow
        Dim dlg As frmEditarExpresion
        Dim calculado As Boolean

        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 3 Then

                dlg = New frmEditarExpresion

                drow = Me.DataGridView1.Rows(e.RowIndex)
                ' The old result is saved before the cell is overwritten, because it is the value
                ' that later rows must replace.
                resultado = Convert.ToString(drow.Cells(2).Value)
                dlg.Expresion = drow.Cells(1).Value.ToString

                If dlg.ShowDialog(Me) = DialogResult.OK Then

                    ' The stored result comes from the dialog rather than from evaluating the
                    ' stored expression.
                    drow.Cells(1).Value = Calc.ConvertirExpresionInterno(dlg.Expresion)

                    Dim ResultadoExpresion As String
                    ResultadoExpresion = dlg.ResultadoExpresion
                    drow.Cells(2).Value = ResultadoExpresion

                    ' Rows after the edited one are rewritten to start with the new result.
                    calculado = RecalcularExpresiones(e.RowIndex + 1, resultado, ResultadoExpresion)

                    EstablecerColoresDataGrid()
                    CalcularUltimaExpresion()

                    If Not calculado Then

                        MessageBox.Show(Me, My.Resources.Missatges.Calculadora_NoPossibleRecalcul, _
                        My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                End If

                ' Disposed whether the dialog was accepted or not.
                dlg.Dispose()

            ElseIf e.ColumnIndex = 4 Then

                calculado = True
                drow = Me.DataGridView1.Rows(e.RowIndex)

                If MessageBox.Show(Me, _
                    String.Format(My.Resources.Missatges.Calculadora_EsborrarFila, drow.Cells(0).Value), _
                    My.Resources.Missatges.Calculadora_Titol, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    Dim valorAnterior As String
                    Dim valorNuevo As String

                    ' After a deletion the next row has to follow the row before the deleted one,
                    ' so the deleted row's result is replaced by the previous row's result in the
                    ' rows below. Deleting the first row needs no rewrite and never warns.
                    If e.RowIndex > 0 Then

                        drow = Me.DataGridView1.Rows(e.RowIndex - 1)
                        valorAnterior = Convert.ToString(drow.Cells(2).Value)
                        drow = Me.DataGridView1.Rows(e.RowIndex)
                        valorNuevo = Convert.ToString(drow.Cells(2).Value)
                        ' Runs before RemoveAt, so e.RowIndex + 1 still points at the row right
                        ' after the one being deleted.
                        calculado = RecalcularExpresiones(e.RowIndex + 1, valorNuevo, valorAnterior)

                    End If

                    Me.DataGridView1.Rows.RemoveAt(e.RowIndex)
                    EstablecerColoresDataGrid()
                    CalcularUltimaExpresion()

                    If Not calculado Then

                        MessageBox.Show(Me, My.Resources.Missatges.Calculadora_NoPossibleRecalcul, _
                        My.Resources.Missatges.Calculadora_Titol, _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                End If

            End If
        End If


    End Sub

    Private Sub DataGridView1_CellMouseEnter(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles DataGridView1.CellMouseEnter

        ' The hand cursor marks the two clickable action columns.
        If e.ColumnIndex = 3 OrElse e.ColumnIndex = 4 Then
            Me.DataGridView1.Cursor = Cursors.Hand
        Else
            Me.DataGridView1.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles DataGridView1.SelectionChanged

        ' Selection is cleared at once, so no row is shown as selected and each row keeps its own
        ' back color.
        Me.DataGridView1.ClearSelection()

    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnAceptar.Click

        ' Sets OK so the form's owner can tell acceptance from cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnCancelar.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnBorrarTodo_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnBorrarTodo.Click

        ' AndAlso skips the confirmation when the grid is already empty.
        If Me.DataGridView1.RowCount <> 0 AndAlso _
            MessageBox.Show(Me, My.Resources.Missatges.Calculadora_EsborrarTotesFiles, _
            My.Resources.Missatges.Calculadora_Titol, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Rows are cleared directly rather than through CalcularUltimaExpresion, with the same
            ' zero result that method gives for an empty grid.
            Me.DataGridView1.Rows.Clear()
            Me.ValorFinal = 0
            Me.lblValor.Text = "0"

        End If

    End Sub

    Private Sub frmHistorial_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = My.Resources.Strings.frmHistorial_Text
        Me.lblValorFinal.Text = My.Resources.Strings.frmHistorial_lblValorFinal_Text
        Me.btnBorrarTodo.Text = My.Resources.Strings.frmHistorial_btnBorrarTodo_Text
        Me.btnAceptar.Text = My.Resources.Strings.frmHistorial_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Strings.frmHistorial_btnCancelar_Text
        Me.DataGridView1.Columns(0).HeaderText = My.Resources.Strings.frmHistorial_DataGridView1_Col0
        Me.DataGridView1.Columns(1).HeaderText = My.Resources.Strings.frmHistorial_DataGridView1_Col1
        Me.DataGridView1.Columns(2).HeaderText = My.Resources.Strings.frmHistorial_DataGridView1_Col2
        Me.DataGridView1.Columns(3).HeaderText = My.Resources.Strings.frmHistorial_DataGridView1_Col3
        Me.DataGridView1.Columns(4).HeaderText = My.Resources.Strings.frmHistorial_DataGridView1_Col4
        ' Sorting is turned off on every column because recalculation and coloring rely on rows
        ' staying in chain order.
        Me.DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub
End Class
