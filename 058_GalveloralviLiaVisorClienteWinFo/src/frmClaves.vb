''' <summary>
''' Shows a list of ClauNumericaValor entries in a grid and reports the user's choice through the
''' ClaveSeleccionada event. The caller must set ListaVCamp and give the form an Owner before it
''' loads, because Load reads the list and places the window beside the owner. Both the copy button
''' and a double-click on a row read the code from column 0 and the value from column 2, then raise
''' the event. The form does not close itself after raising it.
''' </summary>
Public Class frmClaves

#Region "Declaraciones"
    Public Event ClaveSeleccionada(ByVal codigo As Integer, ByVal valor As String)

    ''' <summary>
    ''' The grid is filled from this list only on Load, so changes made to the list afterwards do
    ''' not show in the grid.
    ''' </summary>
    Private _ListaVCamp As List(Of Negocio.ClauNumericaValor)
    Public Property ListaVCamp() As List(Of Negocio.ClauNumericaValor)
        Get
            Return _ListaVCamp
        End Get
        Set(ByVal value As List(Of Negocio.ClauNumericaValor))
            _ListaVCamp = value
        End Set
    End Property
#End Region

    Private Sub frmClaves_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Puts this form's right edge at the owner's left edge, at the same top; for example, an
        ' owner at X=500 and a form 300 wide give X=200.
        Me.Location = New Point(Me.Owner.Location.X - Me.Width, Me.Owner.Location.Y)

        Me.Text = My.Resources.Strings.frmClaves_Text

        Me.btnCopiarValorClave.Text = My.Resources.Strings.frmClaves_btnCopiarValorClave_Text

        Me.DataGridView1.Columns(0).HeaderText = My.Resources.Strings.frmClaves_DataGridView1_Col0
        Me.DataGridView1.Columns(1).HeaderText = My.Resources.Strings.frmClaves_DataGridView1_Col1
        Me.DataGridView1.Columns(2).HeaderText = My.Resources.Strings.frmClaves_DataGridView1_Col2

        'caricar dades
        Me.DataGridView1.Rows.Clear()

        For Each val As Negocio.ClauNumericaValor In Me.ListaVCamp
            Me.DataGridView1.Rows.Add(val.Codi, val.Descripcio, val.Valor)
        Next

        ' Rows are sorted by code after filling, and the selection is cleared so the copy button
        ' warns until the user picks a row.
        Me.DataGridView1.Sort(Me.DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        Me.DataGridView1.ClearSelection()
    End Sub

    Private Sub btnCopiarValorClave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopiarValorClave.Click
        If DataGridView1.SelectedRows.Count = 0 Then
            MessageBox.Show(Me, My.Resources.Missatges.Calculadora_SeleccionarCodiCopiar, My.Resources.Missatges.Calculadora_Titol, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only the first selected row is used when several are selected.
        Dim row As DataGridViewRow = DataGridView1.SelectedRows(0)
        Dim codigoClave As Integer = Convert.ToInt32(row.Cells(0).Value)
        Dim valorClave As String = Convert.ToString(row.Cells(2).Value)
        RaiseEvent ClaveSeleccionada(codigoClave, valorClave)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' RowIndex -1 is the column header row, so double-clicking a header must not raise the
        ' event.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        Dim codigoClave As Integer = Convert.ToInt32(row.Cells(0).Value)
        Dim valorClave As String = Convert.ToString(row.Cells(2).Value)
        RaiseEvent ClaveSeleccionada(codigoClave, valorClave)
    End Sub
End Class
