' Shows the validation incidences of an InfoParticipacionesTR in a read-only grid with an icon
' column and a message column. Setup must run first: it installs the columns, binds the grid to a
' BindingSource typed as ErrorItemPublic, and builds a borderless popup that OnCellMouseEnter
' fills and OnCellMouseLeave hides. RefreshData runs the validation, turns the incidences into
' ErrorItemPublic items, swaps them into the BindingSource and colours each row. The popup and its
' font are released when the grid is disposed.
Imports System.Windows.Forms
Imports System.Drawing
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras
Imports System.Linq
''' <summary>
''' Handler SOLO PARA MOSTRAR ERRORES E INCIDENCIAS
''' Sin colores editables, sólo lectura
''' </summary>
Public Class TablaErroresHandler
    Inherits TablaBaseHandler

    Private ReadOnly _binding As BindingSource
    ' ─── Popup de tooltip ────────────────────────────────────────
    Private _popupForm As Form
    Private _popupLabel As Label
    ''' <summary>
    ''' DataPropertyName must match an ErrorItemPublic property; here it is the Icon getter, which
    ''' draws a new 16×16 bitmap on every read.
    ''' </summary>
    Private ReadOnly _colIcon As New System.Windows.Forms.DataGridViewImageColumn() With {
        .HeaderText = "",
        .DataPropertyName = "Icon",
        .Name = "ColIcon",
        .Width = 20,
        .ImageLayout = DataGridViewImageCellLayout.Normal
    }

    Private ReadOnly _colError As New System.Windows.Forms.DataGridViewTextBoxColumn() With {
        .HeaderText = "Error",
        .DataPropertyName = "Mensaje",
        .Name = "ColError",
        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    }
    Private Property _colorErrorCapital As Color
    Private Property _colorErrorVoto As Color
    Public Sub New(form As IAsistenteContext,
                   grid As DataGridView,
                   info As InfoParticipacionesTR,
                   colorEditable As Color,
                   colorErrorCapital As Color,
                   colorErrorVoto As Color)
        MyBase.New(form, grid, info, colorEditable)
        ' Typing the BindingSource with GetType(ErrorItemPublic) gives the grid the item schema
        ' before any list exists, so Icon and Mensaje resolve on an empty grid.
        _binding = New BindingSource() With {.DataSource = GetType(ErrorItemPublic)}
        _colorErrorCapital = colorErrorCapital
        _colorErrorVoto = colorErrorVoto
    End Sub

    Public Overrides Sub Setup()
        MyBase.Setup()
        ' 1) Columnas “display‐only”, inyectadas antes de asignar el DataSource
        _grid.AutoGenerateColumns = False
        ' Clearing first leaves exactly these two columns, and with AutoGenerateColumns off the
        ' binding adds none of its own.
        _grid.Columns.Clear()
        _grid.Columns.Add(_colIcon)
        _grid.Columns.Add(_colError)
        ' 2) Grid en modo lectura
        _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.ReadOnly = True
        _grid.MultiSelect = False
        _grid.RowTemplate.Height = 20
        ' 3) Asignamos DataSource
        _grid.DataSource = _binding
        ' Runs after the columns are added because it only marks the columns present at the time
        ' of the call.
        NoPermitirOrdenar()

        ' 4) Quitamos los tooltips internos de la celda
        _grid.ShowCellToolTips = False

        ' 5) Creamos el popup con el mismo estilo que el ToolStrip
        _popupLabel = New Label() With {
            .AutoSize = True,
            .Font = New Font(SystemFonts.DefaultFont.FontFamily, SystemFonts.DefaultFont.Size + 4),
            .MaximumSize = New Size(600, 0),
            .Padding = New Padding(6)
        }

        ' The popup is a top-level window so it can extend past the grid. GrowAndShrink fits it to
        ' the label, whose MaximumSize of 600 by 0 wraps text at 600 pixels with no height limit.
        _popupForm = New Form() With {
            .FormBorderStyle = FormBorderStyle.None,
            .StartPosition = FormStartPosition.Manual,
            .ShowInTaskbar = False,
            .TopMost = True,
            .BackColor = Color.LightYellow,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New System.Windows.Forms.Padding(1)
        }
        _popupForm.Controls.Add(_popupLabel)

        ' 6) Engancho de eventos para el popup
        AddHandler _grid.CellMouseEnter, AddressOf OnCellMouseEnter
        AddHandler _grid.CellMouseLeave, AddressOf OnCellMouseLeave
        ' The three handlers use _popupForm and _popupLabel, which exist only after Setup has run.
        AddHandler _grid.Disposed, AddressOf OnGridDisposed
    End Sub

    Private Sub OnGridDisposed(ByVal sender As Object, ByVal e As EventArgs)
        ' The font is read before the form is disposed, since disposing the form also disposes the
        ' label. The font was created in Setup and is released on its own.
        Dim popupFont As Font = _popupLabel.Font
        _popupForm.Dispose()
        popupFont.Dispose()
    End Sub

    ' ─── Muestra el popup bajo la celda de Error ────────
    Private Sub OnCellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' Only data rows of the message column open the popup. The header row has index -1.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = _colError.Index Then
            Dim item = TryCast(_grid.Rows(e.RowIndex).DataBoundItem, ErrorItemPublic)
            If item IsNot Nothing Then
                _popupLabel.Text = item.Mensaje
                ' Coloca el popup justo debajo de la celda
                Dim rc = _grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                ' The cell rectangle is in grid client coordinates; for example, Left 20 and
                ' Bottom 40 become the screen point of grid pixel (20, 40), just under the cell.
                Dim screenPos As Point = _grid.PointToScreen(New Point(rc.Left, rc.Bottom))
                _popupForm.Location = screenPos
                _popupForm.Show()
            End If
        End If
    End Sub

    Private Sub OnCellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        _popupForm.Hide()
    End Sub

    Public Overrides Sub RefreshData()
        If _info IsNot Nothing Then
            ' 1) Ejecutar la validación del sistema
            Try
                ' Any exception is swallowed, and the list is built from whatever Incidencias
                ' holds afterwards.
                _info.Validar()
            Catch
                ' Ignoramos cualquier error de validación: sólo queremos las
                ' incidencias que ya hallan quedado en _info.Incidencias
            End Try

            ' 1) Recoger las incidencias de validación
            Dim errores As New List(Of ErrorItemPublic)()
            ' Incidences whose Tipo equals Nothing, the default of its type, are skipped. Only the
            ' Warning severity gets the warning icon; every other severity gets the error icon.
            For Each inc In _info.Incidencias _
                 .Where(Function(e) e.Tipo <> Nothing)
                errores.Add(New ErrorItemPublic With {
                    .Mensaje = inc.Descripcion,
                    .IsWarning = (inc.NivelSeveridad = IncidenciaInfoParticipaciones.Severidad.Warning)
                })
            Next

            ' 2) Primera carga: si no hay binding…
            If _binding Is Nothing Then
                ' … añadimos las filas en bloque
                _grid.SuspendLayout()
                Try
                    _grid.Rows.Clear()
                    For Each err As ErrorItemPublic In errores
                        Dim rowIndex As Integer = _grid.Rows.Add()
                        _grid.Rows(rowIndex).Cells(0).Value = err.Icon
                        _grid.Rows(rowIndex).Cells(1).Value = err.Mensaje
                        ApplyRowColor(_grid.Rows(rowIndex), err.TipoError)
                    Next
                Finally
                    _grid.ResumeLayout()
                End Try

                Return
            End If

            ' 3) Cargas sucesivas
            _binding.DataSource = errores
            ' Replacing the DataSource rebuilds the rows and loses per-row styles, so each row is
            ' recoloured from its bound item.
            For i = 0 To _grid.Rows.Count - 1
                Dim err = TryCast(_grid.Rows(i).DataBoundItem, ErrorItemPublic)
                If err IsNot Nothing Then
                    ApplyRowColor(_grid.Rows(i), err.TipoError)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The type comes from the message text. For example, "Falta capital" contains CAPITAL once
    ''' upper-cased and gets _colorErrorCapital. A text with both CAPITAL and VOTO counts as
    ''' Capital, and any other text resets the row to the grid default.
    ''' </summary>
    Private Sub ApplyRowColor(row As DataGridViewRow, tipo As TipoError)
        Select Case tipo
            Case TipoError.Capital
                row.DefaultCellStyle.BackColor = _colorErrorCapital
            Case TipoError.Voto
                row.DefaultCellStyle.BackColor = _colorErrorVoto
            Case Else
                row.DefaultCellStyle.BackColor = _grid.DefaultCellStyle.BackColor
        End Select
    End Sub

    Public Overrides Sub ApplyTitle(lbl As Label)
        ' A Nothing label is ignored.
        If lbl IsNot Nothing Then lbl.Text = "Errores y avisos"
    End Sub

End Class
