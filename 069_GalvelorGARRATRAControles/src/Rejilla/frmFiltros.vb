' Dialog for editing a grid filter expression. Before showing it, the caller sets the apply
' delegate, the columns, the previous filters and the current filter. Double-clicking a column
' inserts its name at the caret, and double-clicking a previous filter copies it into the text
' box. Apply and Accept pass the trimmed text to the delegate, and Accept also records it in the
' history. Cancel passes back the filter that was set initially. The delegate must be assigned
' before any button is clicked, because each handler invokes it directly.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace Rejilla
Friend Class frmFiltros
    Inherits Formulario.Formulario

#Region "Variables Locales"
    Dim mColumnas() As IColumna

    ''' <summary>
    ''' Wraps a column for the list box. The list shows ToString (header, then name in parentheses),
    ''' while Nombre returns the bare name that is inserted into the filter.
    ''' </summary>
    Private Class ColumnaDesc
        Private columna As IColumna
        Public Sub New(ByVal col As IColumna)
            columna = col
        End Sub

        Public Function Nombre() As String
            Return columna.Nombre
        End Function

        Public Overrides Function toString() As String
            Return String.Format("{0} ({1})", columna.Cabecera, columna.Nombre)
        End Function
    End Class

    ''' <summary>
    ''' Value given through the FiltroActual setter, sent back to the delegate on cancel.
    ''' </summary>
    Private filtroInicial As String
    Dim delegadoAplicarFiltro As Rejilla.AplicarFiltroDelegado
#End Region

#Region "Inicialización"
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        Icon = My.Resources.FuncFiltro
    End Sub
#End Region

#Region "Propiedades"

    Friend Property AplicarFiltroDelegado() As Rejilla.AplicarFiltroDelegado
        Get
            Return delegadoAplicarFiltro
        End Get
        Set(ByVal value As Rejilla.AplicarFiltroDelegado)
            delegadoAplicarFiltro = value
        End Set
    End Property

    Friend Property Columnas() As IColumna()
        Get
            Return mColumnas
        End Get
        Set(ByVal value As IColumna())
            ' The stored array keeps every column, but only those not marked Prohibida are listed.
            ' Items are appended without clearing the list first.
            mColumnas = value

            For Each columna As IColumna In value
                If Not columna.Prohibida Then
                    lstColumnas.Items.Add(New ColumnaDesc(columna))
                End If
            Next

        End Set
    End Property

    Friend Property FiltrosAntiguos() As List(Of String)
        Get
            ' Built from the list box on each read, so entries removed with Delete or added by
            ' Accept are reflected.
            Dim filtros As New List(Of String)
            For Each filtro As String In lstFiltrosAntiguos.Items
                filtros.Add(filtro)
            Next
            Return filtros
        End Get
        Set(ByVal value As List(Of String))
            lstFiltrosAntiguos.Items.Clear()

            For Each filtro As String In value
                lstFiltrosAntiguos.Items.Add(filtro)
            Next
        End Set
    End Property

    Friend Property FiltroActual() As String
        Get
            ' Trimmed, so surrounding spaces never reach the delegate or the history.
            Return txtFiltroActual.Text.Trim
        End Get
        Set(ByVal value As String)
            filtroInicial = value
            txtFiltroActual.Text = value
        End Set
    End Property

#End Region

#Region "Eventos"

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Reapplies the initial filter, undoing anything already applied with Apply.
        AplicarFiltroDelegado.Invoke(filtroInicial)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        AplicarFiltroDelegado.Invoke(FiltroActual)

        ' Empty filters and repeats are skipped, and new entries go first, keeping the history
        ' newest-first.
        If FiltroActual <> "" AndAlso Not lstFiltrosAntiguos.Items.Contains(FiltroActual) Then
            lstFiltrosAntiguos.Items.Insert(0, FiltroActual)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAplicar.Click
        AplicarFiltroDelegado.Invoke(FiltroActual)
    End Sub

    Private Sub lstColumnas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstColumnas.DoubleClick
        Try
            If lstColumnas.SelectedIndex >= 0 And lstColumnas.SelectedIndex < lstColumnas.Items.Count Then
                Dim cmp As String = CType(lstColumnas.SelectedItem, ColumnaDesc).Nombre()
                ' For example, with text "A=1" and the caret at 1, inserting column "X" gives "A X
                ' =1", and the caret moves to 3, just after "X".
                Dim posicion As Integer = txtFiltroActual.SelectionStart

                txtFiltroActual.Text = String.Format("{0} {1} {2}", _
                txtFiltroActual.Text.Substring(0, posicion), _
                cmp, _
                txtFiltroActual.Text.Substring(posicion))
                txtFiltroActual.SelectionStart = posicion + cmp.Length + 1
                txtFiltroActual.Focus()
                txtFiltroActual.Select()
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub


    Private Sub lstFiltrosAntiguos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFiltrosAntiguos.DoubleClick
        Try
            If lstFiltrosAntiguos.SelectedItem IsNot Nothing Then
                ' Replaces the whole current text rather than inserting at the caret.
                txtFiltroActual.Text = lstFiltrosAntiguos.SelectedItem.ToString
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub lstFiltrosAntiguos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFiltrosAntiguos.KeyDown
        Try
            ' Removes the selected history entry when Delete is pressed.
            If e.KeyCode = Keys.Delete And lstFiltrosAntiguos.SelectedItem IsNot Nothing Then
                lstFiltrosAntiguos.Items.RemoveAt(lstFiltrosAntiguos.SelectedIndex)
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

#End Region

End Class


End Namespace
