' Connects the inner DataGridView (dtGrid) and the toolbar (BarraPrincipal) to the Rejilla
' control. It handles overlay painting (column drag feedback, darkening of the current column,
' sort icon), context menus, right-button row drag-and-drop, keyboard search, status texts and
' toolbar buttons that call the Func* methods. Most grid events are raised again as Rejilla events
' (PintarCeldaEvent, DragDropRejilla, DoubleClick, CeldaActualChanged and others), so host forms
' only subscribe to the control. Shared state links the handlers: mArrastrarFila and
' mPuntoArrastre are set on mouse down and used on mouse move, mUltimaBusqueda and
' mUltimaBusquedaFecha form a type-ahead buffer, and indiceColumnaActualAPintar remembers which
' column was last darkened. Handlers with a Try/Catch send exceptions to Mensaje.MostrarError
' instead of letting them reach the grid.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports Galvelor.GARRATRA.Controles.Rejilla.DataGrid
Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.GestorMensajes


#End Region

#Region " Namespace "

Namespace Rejilla

#End Region

    Partial Public Class Rejilla
        Inherits UserControl
        Implements Persistencia.IPersistente
        Implements IDatosTabla
        Implements IControlDatosHijo


#Region " Metodos Grid "
#Region " Pintar "

        ''' <summary>
        ''' Draws column-drag feedback only while m_draggedColumn is set. First comes the
        ''' BlackRegion, then the mouse-over highlight, then the captured column image with a film
        ''' over it. The order matters: each later layer is painted on top of the earlier ones.
        ''' </summary>
        Private Sub dtGrid_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles dtGrid.Paint
            Try
                If Not m_draggedColumn Is Nothing Then
                    Dim g As Graphics = e.Graphics
                    ' The dark region is skipped entirely when its right edge does not pass
                    ' RowHeadersWidth, so nothing is painted over the row headers.
                    If (m_draggedColumn.BlackRegion.X + m_draggedColumn.BlackRegion.Width) > Me.dtGrid.RowHeadersWidth Then
                        If m_draggedColumn.BlackRegion.X < Me.dtGrid.RowHeadersWidth Then
                            ' Clips the region to start at the row header edge while keeping its
                            ' right edge. With RowHeadersWidth 40, X 30 and Width 50, the result
                            ' is X 40 and Width 40 (right edge still 80).
                            Dim r As New Rectangle(Me.dtGrid.RowHeadersWidth, m_draggedColumn.BlackRegion.Y, m_draggedColumn.BlackRegion.Width + m_draggedColumn.BlackRegion.X - Me.dtGrid.RowHeadersWidth, m_draggedColumn.BlackRegion.Height)
                            g.FillRectangle(darkGreyBrush, r)
                            g.DrawRectangle(blackPen, r)
                        Else
                            g.FillRectangle(darkGreyBrush, m_draggedColumn.BlackRegion)
                            g.DrawRectangle(blackPen, m_draggedColumn.BlackRegion)
                        End If
                    End If
                    ' The mouse-over rectangle is filled after the dark region, so it shows above
                    ' it where they overlap.
                    g.FillRectangle(mouseOverBrush, m_mouseOverColumnRect)
                    g.DrawImage(m_draggedColumn.ColumnImage, m_draggedColumn.CurrentRegion.X, m_draggedColumn.CurrentRegion.Y)
                    g.FillRectangle(filmFill, m_draggedColumn.CurrentRegion.X, m_draggedColumn.CurrentRegion.Y, m_draggedColumn.CurrentRegion.Width, m_draggedColumn.CurrentRegion.Height)
                    ' The border starts at the current position, shifted down by the pen width,
                    ' but takes its size from InitialRegion rather than CurrentRegion.
                    g.DrawRectangle(filmBorder, New Rectangle(m_draggedColumn.CurrentRegion.X, m_draggedColumn.CurrentRegion.Y + Convert.ToInt16(filmBorder.Width), m_draggedColumn.InitialRegion.Width, m_draggedColumn.InitialRegion.Height))
                End If
            Catch ex As Exception

                ' Passes Nothing as the owner, where the other handlers in this file pass Me.
                Mensaje.MostrarError(ex, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Decides whether the grid's built-in auto-fit runs on a divider double-click. It runs for
        ''' a negative index or when the column's Ancho is less than the control's width; otherwise
        ''' the event is marked handled. With a control width of 600, Ancho 200 lets auto-fit run,
        ''' while Ancho 800 suppresses it.
        ''' </summary>
        Private Sub dtGrid_ColumnDividerDoubleClick(ByVal sender As Object, ByVal e As DataGridViewColumnDividerDoubleClickEventArgs) Handles dtGrid.ColumnDividerDoubleClick
            If e.ColumnIndex < 0 OrElse DameColumnas()(e.ColumnIndex).Ancho < Me.Width Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Chooses the menu by the area clicked. ColumnIndex -1 (row headers, including the
        ''' top-left corner, because that check comes first) gets the main menu. RowIndex -1 gets
        ''' the column menu, found through the column's Name. A data cell gets the cell menu.
        ''' </summary>
        Private Sub dtGrid_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dtGrid.CellContextMenuStripNeeded
            Try
                If e.ColumnIndex = -1 Then
                    e.ContextMenuStrip = ObtenerMenuContextualPrincipal()
                ElseIf e.RowIndex = -1 Then
                    Dim col As IColumna = DameColumna(dtGrid.Columns(e.ColumnIndex).Name)
                    e.ContextMenuStrip = Me.ObtenerMenuContextualColumna(col)
                Else
                    ' The clicked cell becomes the current cell before the menu is built, so the
                    ' cell menu acts on the cell under the mouse and not on the previous one.
                    Me.dtGrid.CurrentCell = dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    e.ContextMenuStrip = ObtenerMenuContextualCeldas()
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the grid's data error through Mensaje. e.ThrowException is left as the grid set
        ''' it.
        ''' </summary>
        Private Sub dtGrid_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dtGrid.DataError
            Try
                Mensaje.MostrarError(e.Exception, Me)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Adjusts each cell's style or painting in a fixed order: darkening, error row height,
        ''' wrapping, sort icon, and finally the PintarCeldaEvent hook. Host handlers therefore
        ''' receive a style that is already modified.
        ''' </summary>
        Private Sub dtGrid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dtGrid.CellPainting
            Try
                'Control de la columna actual (antes del evento PintarManual)
                If Propiedades.OscurecerColumnaActual Then
                    If e.ColumnIndex = dtGrid.CurrentCellAddress.X AndAlso e.ColumnIndex >= 0 Then
                        If e.RowIndex < 0 Then
                            e.CellStyle.BackColor = Util.Oscurecer(e.CellStyle.BackColor, 20)

                        ElseIf e.RowIndex <> dtGrid.CurrentCellAddress.Y Then
                            e.CellStyle.BackColor = Util.Oscurecer(e.CellStyle.BackColor, 20)
                        Else
                            e.CellStyle.SelectionBackColor = Util.Oscurecer(e.CellStyle.SelectionBackColor, 20)

                        End If
                    End If
                End If
                'Para evitar que no se vea el error de una celda cuando el alto de la fila es inferior a 21px
                If e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 AndAlso e.ErrorText <> "" AndAlso dtGrid.Rows(e.RowIndex).Height < 21 Then dtGrid.Rows(e.RowIndex).Height = 21

                'Cuando tecleas un intro en una celda
                If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 AndAlso Not e.Value Is Nothing AndAlso e.Value.ToString().Contains(vbLf) Then
                    ' Text holding a line feed, such as a value typed with Enter, is wrapped so
                    ' every line stays visible.
                    e.CellStyle.WrapMode = DataGridViewTriState.True
                End If

                'Por ejemplo para poner la flecha la columna ordenada
                If e.RowIndex < 0 AndAlso e.ColumnIndex >= 0 AndAlso dtGrid.SortedColumn IsNot Nothing AndAlso dtGrid.SortedColumn.Index = e.ColumnIndex Then
                    ' Only the header of the sorted column is painted here. e.Handled is inverted,
                    ' which turns the usual False into True so the grid does not paint the cell
                    ' again over this drawing.
                    e.Handled = Not e.Handled

                    ' The cell is painted with the listed parts first, so the sort icon drawn next
                    ' sits on top of a complete header.
                    e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)

                    ' The icon is chosen from the glyph direction: Ascending gets OrdenAsc, and
                    ' any other value, including None, gets OrdenDesc.
                    Dim i As Icon
                    If dtGrid.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                        i = Util.DameIcono(Iconos.OrdenAsc)
                    Else
                        i = Util.DameIcono(Iconos.OrdenDesc)
                    End If
                    Dim r As Rectangle
                    r = New Rectangle
                    ' The icon is right-aligned to the cell's right edge.
                    r.X = e.CellBounds.Right - i.Width
                    ' Y is the cell bottom minus the icon height, halved with integer division.
                    ' With Bottom 22 and an icon height of 16, Y is 3.
                    r.Y = (e.CellBounds.Bottom - i.Height) \ 2
                    r.Size = i.Size

                    ' Draws the icon at its own size without scaling.
                    e.Graphics.DrawIconUnstretched(i, r)
                End If


                'Paint Manual
                If PintarManual AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then RaiseEvent PintarCeldaEvent(Me, New PintarCeldaEventArgs(e, Me))
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region
#Region " Drag Drop Interno"

        ''' <summary>
        ''' Arms a drag only when the right button is pressed on a data row that is already
        ''' selected, and the option is on. The press point is stored so the move handler can detect
        ''' real movement.
        ''' </summary>
        Private Sub dtGrid_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtGrid.CellMouseDown
            Try
                If e.Button = Windows.Forms.MouseButtons.Right AndAlso Propiedades.PermitirArrastrarFila AndAlso e.RowIndex >= 0 AndAlso Me.EstaSeleccionada(e.RowIndex) Then
                    mArrastrarFila = True
                    mPuntoArrastre = New Point(e.X, e.Y)
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub dtGrid_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtGrid.CellMouseMove
            Try
                ' Holding the right button while moving from the stored point starts a single drag
                ' of the selected DataRows with the Move effect. Any other move clears the flag.
                ' Point.IsEmpty is true for (0,0), so a press at exactly that point never starts a
                ' drag.
                If mArrastrarFila AndAlso Propiedades.PermitirArrastrarFila AndAlso Not mPuntoArrastre.IsEmpty AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
                    If mPuntoArrastre.X <> e.X OrElse mPuntoArrastre.Y <> e.Y Then
                        Dim rows As DataRow() = FilasSeleccionadas()
                        ' With no selected rows no drag starts, but the flag is still cleared on
                        ' the next line, so a new press is needed.
                        If rows.Length > 0 Then dtGrid.DoDragDrop(New DataObject(rows), DragDropEffects.Move)
                        mArrastrarFila = False
                    End If
                Else
                    mArrastrarFila = False
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Runs only while row dragging is allowed; otherwise the effect is left as received. Move
        ''' is offered when the data's first listed format is present. DragEnterRejilla is raised
        ''' afterwards, so host handlers can still change e.Effect.
        ''' </summary>
        Private Sub dtGrid_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles dtGrid.DragEnter
            Try
                If Propiedades.PermitirArrastrarFila Then
                    If e.Data.GetDataPresent(e.Data.GetFormats()(0)) Then
                        e.Effect = DragDropEffects.Move
                    Else
                        e.Effect = DragDropEffects.None
                    End If
                    RaiseEvent DragEnterRejilla(Me, e)
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Converts the drop point from screen to grid coordinates and hit-tests it. On a cell or
        ''' row header, the current cell moves to that row in the current column, and that row's
        ''' DataRow is passed to DragDropRejilla; anywhere else the row is Nothing. Finally always
        ''' resets the form cursor to Default.
        ''' </summary>
        Private Sub dtGrid_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles dtGrid.DragDrop
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Dim cliPoint As Point = dtGrid.PointToClient(New Point(e.X, e.Y))
                Dim hti As DataGridView.HitTestInfo = dtGrid.HitTest(cliPoint.X, cliPoint.Y)

                Dim fila As DataRow
                If hti.Type = DataGridViewHitTestType.Cell OrElse hti.Type = DataGridViewHitTestType.RowHeader Then
                    dtGrid.CurrentCell = dtGrid.Rows(hti.RowIndex).Cells(dtGrid.CurrentCellAddress.X)
                    fila = Me(hti.RowIndex).Row
                Else
                    fila = Nothing
                End If
                RaiseEvent DragDropRejilla(Me, New DragRejillaEventArgs(e, fila))
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = Cursors.Default
            End Try
        End Sub

#End Region
#Region " Teclado "

        ''' <summary>
        ''' Enter searches only when the trimmed search box text is not empty. The direction
        ''' argument is True when the Shift state equals the MnDeArribaAAbajo check: checked without
        ''' Shift gives False, checked with Shift gives True, so Shift flips the menu's choice.
        ''' </summary>
        Private Sub dtGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtGrid.KeyDown
            Try
                If e.KeyCode = Keys.Enter Then
                    If Me.txtBuscar.Text.Trim <> "" Then
                        Me.BuscarTextoEnRejilla(Me.txtBuscar.Text.Trim, e.Shift = Me.MnDeArribaAAbajo.Checked)
                        ' Inverting Handled marks Enter as consumed (normally False becomes True),
                        ' so the grid does not also move to the next row.
                        e.Handled = Not e.Handled
                    End If
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a type-ahead string. A key pressed less than 500 ms after the previous search is
        ''' appended; otherwise the buffer restarts with that key. For example, "a" then "b" 300 ms
        ''' later searches "ab", and "c" 800 ms after that searches "c".
        ''' </summary>
        Private Sub dtGrid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles dtGrid.KeyPress
            Try
                'Buscar al escribir
                If DateTime.Now.Subtract(mUltimaBusquedaFecha).TotalMilliseconds < 500 Then
                    mUltimaBusqueda += e.KeyChar
                Else
                    mUltimaBusqueda = e.KeyChar
                End If
                Me.BuscarCaracteresEnRejilla(mUltimaBusqueda)
                ' The timestamp is taken after the search, so a slow search counts toward the 500
                ' ms gap before the next key.
                mUltimaBusquedaFecha = Now
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region
#Region " Datos "

        Private Sub dtGrid_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGrid.DataSourceChanged
            Try
                ' The toolbar is usable only while the grid has a data source.
                Me.BarraPrincipal.Enabled = dtGrid.DataSource IsNot Nothing
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Raised after every binding pass, so hosts learn about any reload or rebinding of the
        ''' data.
        ''' </summary>
        Private Sub dtGrid_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dtGrid.DataBindingComplete
            Try
                RaiseEvent DatosCambiados(Me, e)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Double-clicks are ignored on header rows and when the option is off. On a data row, the
        ''' DataRow behind it is passed in DobleClickEventArgs. Finally resets the cursor to Default
        ''' rather than to the cursor that was set before.
        ''' </summary>
        Private Sub dtGrid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dtGrid.CellDoubleClick
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                If Propiedades.DobleClickHabilitado Then
                    If e.RowIndex >= 0 Then
                        Dim row As DataRow = Me(e.RowIndex).Row
                        RaiseEvent DoubleClick(Me, New Rejilla.DobleClickEventArgs(row))
                    End If
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = Cursors.Default
            End Try
        End Sub

#End Region
#Region " Eventos Internos "

        Private Sub dtGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dtGrid.Click
            ' Forwards grid clicks so subscribers to the control's own Click are notified.
            MyBase.OnClick(e)
        End Sub

        ''' <summary>
        ''' When the current column changes, both the old and new columns are invalidated so
        ''' CellPainting redraws them. This removes the darkening from the old column and adds it to
        ''' the new one. The -1 checks skip invalidation when there is no column.
        ''' </summary>
        Private Sub dtGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtGrid.CurrentCellChanged
            Try
                'Has entrado en una columna nueva
                If indiceColumnaActualAPintar <> dtGrid.CurrentCellAddress.X Then
                    'Desmarco la columna
                    If (indiceColumnaActualAPintar >= 0) Then dtGrid.InvalidateColumn(indiceColumnaActualAPintar)
                    If (dtGrid.CurrentCellAddress.X >= 0) Then dtGrid.InvalidateColumn(dtGrid.CurrentCellAddress.X)
                    indiceColumnaActualAPintar = dtGrid.CurrentCellAddress.X
                End If
                RaiseEvent CeldaActualChanged(Me, e)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        ''' <summary>
        ''' Fills status slot 2 with the rows in view and slot 1 with the selected rows. A count of
        ''' exactly 1 uses the singular resource; any other count is prefixed to the plural one, so
        ''' 3 rows gives "3" followed by the plural text. Without a data source both slots are
        ''' cleared and SeleccionChanged is not raised.
        ''' </summary>
        Private Sub dtGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtGrid.SelectionChanged
            Try
                If Not dtGrid.DataSource Is Nothing Then
                    Dim encontrados As Integer = NumeroFilasEnVista
                    If encontrados = 1 Then
                        Propiedades(2) = My.Resources.InfoRejillaFilaEncontrada
                    Else
                        Propiedades(2) = encontrados & My.Resources.InfoRejillaFilasEncontradas
                    End If

                    Dim seleccionados As Integer = dtGrid.SelectedRows.Count
                    If seleccionados = 1 Then
                        Propiedades(1) = My.Resources.InfoRejillaFilaSeleccionada
                    Else
                        Propiedades(1) = seleccionados & My.Resources.InfoRejillaFilasSeleccionadas
                    End If
                    RaiseEvent SeleccionChanged(Me, e)
                Else
                    Propiedades(1) = ""
                    Propiedades(2) = ""
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub dtGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dtGrid.CellBeginEdit
            Try
                ' Hosts receive the same args, so setting e.Cancel in their handler stops the edit
                ' from starting.
                RaiseEvent CeldaInicioEdicionEvent(Me, e)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub dtGrid_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dtGrid.CellEndEdit
            Try
                ' Lets hosts react when a cell leaves edit mode.
                RaiseEvent CeldaFinEdicionEvent(Me, e)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub dtGrid_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dtGrid.CellValidating
            Try
                ' Hosts can set e.Cancel here to reject the value and keep the cell in edit mode.
                RaiseEvent CeldaValidandoEvent(Me, e)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub dtGrid_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dtGrid.MouseClick
            ' Forwards grid mouse clicks to the control's own MouseClick subscribers.
            MyBase.OnMouseClick(e)
        End Sub

#End Region
#End Region

#Region " Metodos Barra "

        Private Sub BarraPrincipal_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles BarraPrincipal.Paint
            'Pintamos el degradado de la rejilla
            Using mBrush As New LinearGradientBrush(Me.BarraPrincipal.ClientRectangle, Util.ColorAzul(), Util.ColorAzulOscuro(), LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(mBrush, e.ClipRectangle)
            End Using
        End Sub

        Private Sub BarraPrincipal_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles BarraPrincipal.MouseDown
            Try
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    ' A right click anywhere on the toolbar shows the main menu at the click
                    ' point, relative to the toolbar.
                    Me.ObtenerMenuContextualPrincipal.Show(Me.BarraPrincipal, New Point(e.X, e.Y))
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#Region " Botones "

#Region " Buscar "

        Private Sub btnBuscar_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnBuscar.ButtonClick
            ' Saves the form's current cursor, shows the wait cursor during the call, and restores
            ' the saved cursor in Finally, even when FuncBuscar fails.
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Me.FuncBuscar()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Agrupaciones "

        Private Sub btnAgrupacion_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgrupacion.ButtonClick
            ' Uses the same cursor save and restore pattern as the search button, around
            ' FuncAgrupacion.
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Me.FuncAgrupacion()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Filtros "

        Private Sub btnFiltro_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnFiltro.ButtonClick
            ' Uses the same cursor save and restore pattern, around FuncFiltros.
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Me.FuncFiltros()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Imprimir "

        Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImprimir.Click
            ' Uses the same cursor save and restore pattern, around FuncImprimir.
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Me.FuncImprimir()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Refrescar "

        Private Sub btnRefrescar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefrescar.Click
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                ' Cancel starts as False and BotonRefrescarClick is raised first. FuncRefrescar
                ' runs only if no host handler set Cancel to True.
                Dim cancelar As New CancelEventArgs(False)
                RaiseEvent BotonRefrescarClick(Me, cancelar)
                If Not cancelar.Cancel Then
                    Me.FuncRefrescar()
                End If
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Ayuda "

        Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAyuda.Click
            ' Uses the same cursor pattern and passes this control to Util.FuncAyuda.
            Dim c As Cursor = Me.ParentForm.Cursor
            Try
                Me.ParentForm.Cursor = Cursors.WaitCursor
                Util.FuncAyuda(Me)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            Finally
                Me.ParentForm.Cursor = c
            End Try
        End Sub

#End Region
#Region " Columnas "

        Private Sub btnColumnas_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btnColumnas.DropDownOpening
            Try
                ' The columns menu is rebuilt every time the dropdown opens, so it reflects the
                ' grid's columns at that moment.
                btnColumnas.DropDown = ObtenerMenuContextualColumnas()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region
#Region " Agrupaciones "

        Private Sub btnAgrupacion_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles btnAgrupacion.DropDownOpening
            Try
                ' The groupings menu is likewise rebuilt on each opening.
                btnAgrupacion.DropDown = ObtenerMenuContextualAgrupaciones()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region

#End Region
#End Region
#Region " Teclado "
        Private Sub txtBuscar_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtBuscar.KeyDown
            Try
                ' Enter in the search box searches the text as typed, without trimming or an empty
                ' check, unlike Enter in the grid. Direction follows the same Shift rule.
                If e.KeyCode = Keys.Enter Then Me.BuscarTextoEnRejilla(Me.txtBuscar.Text, e.Shift = Me.MnDeArribaAAbajo.Checked)
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region
#Region " Menu Principal "

        Private Sub MnCargarConfPorDefecto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnCargarConfPorDefecto.Click
            Try
                ' Runs FuncCargarConfDefecto; errors are shown through Mensaje.
                FuncCargarConfDefecto()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub MnGuardarConfPorDefecto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnGuardarConfPorDefecto.Click
            Try
                ' Runs FuncSalvarConfDefecto from the main menu.
                FuncSalvarConfDefecto()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub MnRestablecerConf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnRestablecerConf.Click
            Try
                ' Runs FuncRestablecerConf from the main menu.
                FuncRestablecerConf()
            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)
            End Try
        End Sub
#End Region


    End Class

End Namespace
