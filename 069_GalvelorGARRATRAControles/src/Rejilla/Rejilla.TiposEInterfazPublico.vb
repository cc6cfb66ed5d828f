' Holds the public surface of the Rejilla grid control: its enums, its event-argument types, the
' XML persistence of its layout, the toolbar and menu actions, clipboard copying and column-drag
' support. Persistence runs in three parts: ObtenerConfig writes the current state through
' XMLConfigRejilla, Modificado compares a stored document with that state key by key, and
' AplicarConfig reads it back and restores filters, grouping, column styles, current row and
' frozen column in that order. The Func methods open dialogs and call into Persistencia or the
' grid. The column-drag helpers share the m_draggedColumn field with MoveHorizScrollBar, which
' keeps the dragged image aligned when the grid scrolls.
Imports Galvelor.GARRATRA.Controles.Rejilla.DataGrid
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.Rejilla.Agrupaciones

Imports System.Drawing.Printing

Namespace Rejilla

    Partial Public Class Rejilla
        Inherits System.Windows.Forms.UserControl
        Implements IPersistente
        Implements IDatosTabla
        Implements IControlDatosHijo


#Region "Enums"
        ''' <summary>
        ''' Two-state display mode, kept apart from EnumModoVisualizacion, which adds a detail-only
        ''' state.
        ''' </summary>
        Public Enum ModoDeVisualizacion
            Ampliado
            Reducido
        End Enum

        Public Enum EnumModoVisualizacion
            Ampliado
            SoloRejilla
            SoloDetalle
        End Enum

        ''' <summary>
        ''' Its integer value is written to the XML config under "TipoAgrupacion", so PorArbol is 0
        ''' and PorSelectores is 1; Arbol is an alias of PorArbol.
        ''' </summary>
        Public Enum TipoAgrupacion
            PorArbol = 0
            PorSelectores
            Arbol = PorArbol
        End Enum
#End Region

#Region "Clases Internas"


        ''' <summary>
        ''' Drag arguments that copy data, key state, position and effects from the original
        ''' DragEventArgs and add the grid row under the pointer.
        ''' </summary>
        Public NotInheritable Class DragRejillaEventArgs
            Inherits DragEventArgs
            Private mFilaHit As DataRow

            Public Sub New(ByVal e As DragEventArgs, ByVal _filaHit As DataRow)
                MyBase.New(e.Data, e.KeyState, e.X, e.Y, e.AllowedEffect, e.Effect)
                mFilaHit = _filaHit
            End Sub

            Public ReadOnly Property FilaHit() As DataRow
                Get
                    Return mFilaHit
                End Get
            End Property

            ''' <summary>
            ''' Gives the data-format name to use when reading dragged rows, which is the type name
            ''' of a DataRow array.
            ''' </summary>
            Public ReadOnly Property TipoDatos() As String
                Get
                    Return "System.Data.DataRow[]"
                End Get
            End Property
        End Class

        Public NotInheritable Class DobleClickEventArgs
            Inherits EventArgs

            Private mFila As DataRow

            Public Sub New(ByVal fila As DataRow)
                mFila = fila
            End Sub

            Public ReadOnly Property FilaSeleccionada() As DataRow
                Get
                    Return mFila
                End Get
            End Property
        End Class

        Public NotInheritable Class CompletarMenuContextualCeldasEventArgs
            Inherits EventArgs

            Private _ctx As ContextMenuStrip

            Public Sub New(ByVal ctx As ContextMenuStrip)
                _ctx = ctx
            End Sub

            Public ReadOnly Property MenuContextual() As ContextMenuStrip
                Get
                    Return _ctx
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Wraps a DataGridView cell-painting event; Fila, NombreColumna and Columna are looked up
        ''' in the owning grid each time they are read, using the event's row and column indexes.
        ''' </summary>
        Public Class PintarCeldaEventArgs
            Inherits EventArgs

            Private evArgs As DataGridViewCellPaintingEventArgs
            Private rej As Rejilla

            Public Sub New(ByVal e As DataGridViewCellPaintingEventArgs, ByVal rejilla As Rejilla)
                evArgs = e
                rej = rejilla
            End Sub

            Public ReadOnly Property CellStyle() As DataGridViewCellStyle
                Get
                    Return evArgs.CellStyle
                End Get
            End Property

            Public ReadOnly Property Fila() As DataRow
                Get
                    ' The grid is bound to a DataView, so each bound row item is a DataRowView
                    ' whose Row is the underlying DataRow.
                    Return DirectCast(rej.dtGrid.Rows(evArgs.RowIndex).DataBoundItem, DataRowView).Row
                End Get
            End Property

            Public ReadOnly Property NombreColumna() As String
                Get
                    Return rej.dtGrid.Columns(evArgs.ColumnIndex).DataPropertyName
                End Get
            End Property

            Public ReadOnly Property Columna() As IColumna
                Get
                    Return rej.DameColumna(rej.dtGrid.Columns(evArgs.ColumnIndex).DataPropertyName)
                End Get
            End Property

            Public ReadOnly Property Valor() As Object
                Get
                    Return evArgs.Value
                End Get
            End Property
        End Class

        Public Class DataSourceEventArgs
            Inherits EventArgs

            Private mDataSource As DataSet

            Public Sub New(ByVal _dataSource As DataSet)
                mDataSource = _dataSource
            End Sub

            Public ReadOnly Property DataSource() As DataSet
                Get
                    Return mDataSource
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Lets a filter dialog apply a filter string through the grid without holding a reference
        ''' to the grid itself.
        ''' </summary>
        Friend Delegate Sub AplicarFiltroDelegado(ByVal filtro As String)

#End Region

#Region "Atributos"

#End Region


#Region "Interfaz Público"

        ''' <summary>
        ''' Created on first access and then reused, so every caller shares one clsPersistente tied
        ''' to this grid.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property Persistencia() As clsPersistente Implements IPersistente.Persistencia
            Get
                If mPersistente Is Nothing Then
                    mPersistente = New clsPersistente(Me)
                End If
                Return mPersistente
            End Get
        End Property


        ''' <summary>
        ''' A Nothing config means there is no saved layout, so only the role, a first-row selection
        ''' and the filter are applied; otherwise each value is read with a fallback default.
        ''' </summary>
        Public Overridable Sub AplicarConfig(ByVal config As Xml.XmlDocument) Implements IPersistente.AplicarConfig

            If config Is Nothing Then
                If Me.Persistencia.AgentePersistencia IsNot Nothing Then
                    Me.AplicarRol(Me.Persistencia.AgentePersistencia.ObtenerRol)
                End If
                If NumeroFilasEnVista > 0 Then
                    Me.ForzarSeleccionFila(0)
                End If
                Me.AplicarFiltro(True)
            Else

                Dim c As New XMLConfigRejilla(config)

                ' Each Buscar call gives a default for the case where the key is absent, e.g. both
                ' visibility flags default to True.
                Me.ArbolAgr.Width = CInt(c.Buscar("TreeVWidth", My.Resources.AnchoDeArbolGenerico))
                Me.Propiedades.VisibleBarraEstado = CBool(c.Buscar("VisibleBarraEstado", Boolean.TrueString))
                Me.Propiedades.TituloVisible = CBool(c.Buscar("TituloVisible", Boolean.TrueString))


                If Me.Persistencia.AgentePersistencia IsNot Nothing Then Me.AplicarRol(Me.Persistencia.AgentePersistencia.ObtenerRol)
                ' Sort, filters, grouping, column styles and row position all need bound data, so
                ' with no DataSource only the width and visibility settings above are restored.
                If Me.dtGrid.DataSource IsNot Nothing Then
                    Me.VistaOrden = c.Buscar("DataSourceSort")

                    Me.FiltroUsuario = CStr(c.Buscar("FiltroUsuario"))
                    Me.FiltrosAntiguos = c.BuscarFiltrosAntiguos()
                    ' Filters are applied before grouping and before the current row is restored,
                    ' because both depend on which rows are left in the view.
                    Me.AplicarFiltro(False)

                    Dim tipoAgr As String
                    tipoAgr = c.Buscar("TipoAgrupacion", CInt(TipoAgrupacion.PorArbol).ToString())
                    ' An unknown stored value matches neither case and leaves mTipoAgrupacion
                    ' unchanged.
                    Select Case tipoAgr
                        Case CStr(CInt(TipoAgrupacion.PorArbol))
                            Me.mTipoAgrupacion = TipoAgrupacion.PorArbol
                        Case CStr(CInt(TipoAgrupacion.PorSelectores))
                            Me.mTipoAgrupacion = TipoAgrupacion.PorSelectores
                    End Select

                    c.AplicarColumnStyles(Me.DameColumnas())
                    Me.ArbolAgr.EstablecerAsistente(c)

                    ' Grouping is rebuilt only when there are groupings and a DataMember is set,
                    ' and False keeps the tree's expanded state.
                    If Me.DameAgrupaciones.Length > 0 AndAlso Me.DataMember <> "" Then
                        Me.ActualizaAgrupaciones(False)
                    End If

                    'Establecer la fila actual
                    Dim indiceActualEnVista As Integer = CInt(c.Buscar("IndiceActual", "-1"))
                    If indiceActualEnVista >= 0 Then
                        If indiceActualEnVista < Me.NumeroFilasEnVista Then
                            Me.IndiceActualEnVista = indiceActualEnVista
                        Else
                            Me.IndiceActualEnVista = Me.NumeroFilasEnVista - 1
                        End If
                    ElseIf Me.NumeroFilasEnVista > 0 Then
                        Me.IndiceActualEnVista = 0
                    End If

                    'Establecer una celda actual siempre para que se muestre la seleccion
                    'de modo correcto, no siempre elige una por defecto
                    If Me.dtGrid.CurrentCell IsNot Nothing AndAlso Me.dtGrid.CurrentRow IsNot Nothing AndAlso Me.dtGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible) IsNot Nothing Then
                        Me.dtGrid.CurrentCell = Me.dtGrid.CurrentRow.Cells.Item(Me.dtGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible).DataPropertyName)
                    End If

                    'Establecer congelacion
                    Dim congelado As Integer = CInt(c.Buscar("IndiceCongelado", "-1"))
                    If congelado >= 0 Then
                        Me.DameColumnasVisiblesOrdenadas(congelado).Congelada = True
                    End If

                End If
            End If


            ' Raised on both paths, including when config is Nothing.
            RaiseEvent ConfiguracionRejillaAplicada(Me, New System.EventArgs)

        End Sub


        ''' <summary>
        ''' The ElseIf chain stops at the first key whose stored value differs from the current one
        ''' and returns True; False means every key checked matched, and a grid with no DataSource
        ''' is never reported as modified.
        ''' </summary>
        Public Overridable Function Modificado(ByVal config As Xml.XmlDocument) As Boolean Implements IPersistente.Modificado

            Dim xc As New XMLConfigRejilla(config)

            If Me.dtGrid.DataSource Is Nothing Then
                Modificado = False
            ElseIf xc.Modificado("TreeVWidth", Me.ArbolAgr.Width.ToString) Then
                Modificado = True
            ElseIf xc.Modificado("VisibleBarraEstado", Me.Propiedades.VisibleBarraEstado.ToString) Then
                Modificado = True
            ElseIf xc.Modificado("TituloVisible", Me.Propiedades.TituloVisible.ToString) Then
                Modificado = True
            ElseIf xc.Modificado("FiltroUsuario", Me.FiltroUsuario) Then
                Modificado = True
            ElseIf xc.Modificado("IndiceCongelado", Me.IndiceCongelado().ToString()) Then
                Modificado = True
            ElseIf xc.ModificadoFiltrosAntiguos(Me.FiltrosAntiguos) Then
                Modificado = True
            ElseIf xc.Modificado("DataSourceSort", Me.VistaOrden) Then
                Modificado = True
            ElseIf xc.ModificadoColumnStyle(Me.DameColumnasOrdenadas()) Then
                Modificado = True
            ElseIf xc.Modificado("TipoAgrupacion", CInt(Me.mTipoAgrupacion).ToString) Then
                Modificado = True
            ElseIf xc.Modificado(Me.ArbolAgr.XMLNodosAbiertos(xc)) Then
                Modificado = True
            ElseIf xc.Modificado(Me.ArbolAgr.XMLNodoSeleccionado(xc)) Then
                Modificado = True
            ElseIf xc.Modificado("IndiceActual", Me.IndiceActualEnVista.ToString) Then
                Modificado = True
            Else
                Modificado = False
            End If

        End Function

        ''' <summary>
        ''' With no bound data the last stored config is returned unchanged, so saving an unbound
        ''' grid does not replace the saved layout with an empty one.
        ''' </summary>
        Public Overridable Function ObtenerConfig() As Xml.XmlDocument Implements IPersistente.ObtenerConfig
            If Me.dtGrid.DataSource Is Nothing Then
                Return Me.Persistencia.UltimaConfig
            Else
                Dim xc As New XMLConfigRejilla()
                xc.Insertar("TreeVWidth", Me.ArbolAgr.Width.ToString)
                xc.Insertar("VisibleBarraEstado", Me.Propiedades.VisibleBarraEstado.ToString)
                xc.Insertar("TituloVisible", Me.Propiedades.TituloVisible.ToString)
                xc.Insertar("FiltroUsuario", Me.FiltroUsuario)
                xc.Insertar("IndiceCongelado", Me.IndiceCongelado().ToString())
                xc.InsertarFiltrosAntiguos(Me.FiltrosAntiguos)
                xc.Insertar("DataSourceSort", Me.VistaOrden)
                xc.Insertar("TipoAgrupacion", CInt(Me.mTipoAgrupacion).ToString())
                xc.InsertarColumnStyles(Me.DameColumnasOrdenadas)
                xc.InsertarNodosAbiertos(Me.ArbolAgr.XMLNodosAbiertos(xc))
                ' IndiceActual is written only when a row is current; when the key is missing
                ' AplicarConfig falls back to row 0.
                If Me.dtGrid.CurrentRow IsNot Nothing Then
                    xc.Insertar("IndiceActual", Me.IndiceActualEnVista.ToString)
                End If

                Return xc.DocumentoXML
            End If
        End Function


        ''' <summary>
        ''' Grouping changes are applied only when the dialog returns OK, and the dialog's expand
        ''' checkbox decides whether the tree's expanded state is reset when the groups are rebuilt.
        ''' </summary>
        Public Overridable Sub FuncAgrupacion()
            If Me.dtGrid.DataSource Is Nothing Then Return
            Dim agrupaciones As New frmAgrupaciones
            agrupaciones.LlenarColumnasAgrupaciones(Me.DameColumnas, Me.DameAgrupaciones())
            agrupaciones.TipoAgrupacion = mTipoAgrupacion
            If agrupaciones.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim resetExpand As Boolean = agrupaciones.ChkExpandirArbol
                Me.mTipoAgrupacion = agrupaciones.TipoAgrupacion
                ' The owning form is refreshed before the groups are rebuilt.
                Util.RefrescarPropietario(Me.ParentForm)
                Me.ActualizaAgrupaciones(resetExpand)
            End If
            agrupaciones.Dispose()
            agrupaciones = Nothing
        End Sub

        ''' <summary>
        ''' The dialog gets a delegate to AplicarFiltroUsuario so filtering goes through the grid's
        ''' own method. The list of old filters is copied back only on OK, so closing the dialog
        ''' another way keeps the previous list.
        ''' </summary>
        Public Overridable Sub FuncFiltros()
            If Me.dtGrid.DataSource Is Nothing Then Return
            Dim frm As New frmFiltros
            frm.AplicarFiltroDelegado = New AplicarFiltroDelegado(AddressOf AplicarFiltroUsuario)
            frm.FiltrosAntiguos = Me.FiltrosAntiguos
            frm.Columnas = Me.DameColumnas
            frm.FiltroActual = Me.FiltroUsuario
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.FiltrosAntiguos = frm.FiltrosAntiguos
            End If
            frm.Dispose()
        End Sub

        Public Overridable Sub FuncBuscar()
            ' A click on the split button's drop-down arrow only opens its menu, so the search
            ' runs only for a click on the button body; the menu's bottom-to-top option sets the
            ' direction.
            If Not btnBuscar.DropDownButtonPressed Then
                BuscarTextoEnRejilla(txtBuscar.Text, Me.MnDeAbajoAArriba.Checked)
            End If
        End Sub

        ''' <summary>
        ''' Passes the visible columns in display order, so the printout follows what the user sees
        ''' on screen.
        ''' </summary>
        Public Overridable Sub FuncImprimir()
            'Crear una instancia del Datagrid printer
            Dim myDataGridPrinter As New Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DataGridPrinter()
            'llamar al metodo principal
            myDataGridPrinter.ImprimirDataGrid(dtGrid, ToolStripTitulo, Me.DameColumnasVisiblesOrdenadas())
        End Sub

        Public Overridable Sub FuncCargarConfDefecto()
            ' The question defaults to No, so the default layout is loaded only when the user
            ' answers Yes.
            If Mensaje.MostrarPregunta(My.Resources.PregRejillaCargarConfDefecto, Me.MnCargarConfPorDefecto.Text, Mensaje.Respuesta.No, False, Me.ParentForm) = Mensaje.Respuesta.Si Then
                Me.Persistencia.CargarConfigDefecto()
            End If
        End Sub

        Public Overridable Sub FuncRestablecerConf()
            ' Reloads the configuration through the current persistence agent, discarding unsaved
            ' layout changes.
            Me.Persistencia.Cargar(Me.Persistencia.AgentePersistencia)
        End Sub

        Public Overridable Sub FuncSalvarConfDefecto()
            If Mensaje.MostrarPregunta(My.Resources.PregRejillaGuardarConfDefecto, Me.MnGuardarConfPorDefecto.Text, Mensaje.Respuesta.No, False, Me.ParentForm) = Mensaje.Respuesta.Si Then
                Me.Persistencia.GuardarConfigDefecto()
            End If
        End Sub

        ''' <summary>
        ''' Saves the document from ObtenerConfig, so with no bound data the file receives the last
        ''' stored config.
        ''' </summary>
        Public Overridable Sub FuncGuardarConfFichero()
            Dim sf As New SaveFileDialog()
            sf.Title = My.Resources.InfoRejillaGuardarFicheroXML
            sf.Filter = My.Resources.InfoRejillaFiltroFicherosXML
            If sf.ShowDialog() = DialogResult.OK Then
                Me.ObtenerConfig.Save(sf.FileName)
            End If
        End Sub

        Public Overridable Sub FuncCargarConfFichero()
            Dim lf As New OpenFileDialog()
            lf.Title = My.Resources.InfoRejillaCargarFicheroXML
            lf.Filter = My.Resources.InfoRejillaFiltroFicherosXML
            If lf.ShowDialog() = DialogResult.OK Then
                Dim doc As New Xml.XmlDocument()
                ' With no resolver the document loads without fetching external DTDs or entities,
                ' then goes through the same path as any stored config.
                doc.XmlResolver = Nothing
                doc.Load(lf.FileName)
                Me.AplicarConfig(doc)
            End If

        End Sub

        Public Overridable Sub FuncRefrescar()
            If Me.ParentForm IsNot Nothing Then Me.ParentForm.Refresh()
        End Sub

#End Region


#Region "Atributos del Interfaz"

        ''' <summary>
        ''' Raised by ObtenerMenuContextualCeldas after the menu is reset to its fixed items, so
        ''' handlers can add their own items for the current call.
        ''' </summary>
        Public Event CompletarMenuContextualCeldas As EventHandler(Of CompletarMenuContextualCeldasEventArgs)

        ''' <summary>
        ''' The loop runs backwards because RemoveAt shifts the indexes of later items. Everything
        ''' except the seven fixed copy and row-height items is removed, which also drops items that
        ''' handlers added on earlier calls.
        ''' </summary>
        Friend Function ObtenerMenuContextualCeldas() As System.Windows.Forms.ContextMenuStrip
            Dim c As Integer
            For c = Me.ctxMenuRejilla.Items.Count - 1 To 0 Step -1
                If Me.ctxMenuRejilla.Items(c) IsNot Me.tlCopiarCelda AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlCopiarFila AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlCopiarFilas AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlCopiarRejilla AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlCopiarColumna AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlSeparadorAjustarAlturaFilas AndAlso Me.ctxMenuRejilla.Items(c) IsNot Me.tlAjustarAlturaFilas Then
                    Me.ctxMenuRejilla.Items.RemoveAt(c)
                End If
            Next
            ' Copying several rows is offered only when more than one row is selected.
            If Me.dtGrid.SelectedRows.Count > 1 Then
                Me.tlCopiarFilas.Visible = True
            Else
                Me.tlCopiarFilas.Visible = False
            End If
            RaiseEvent CompletarMenuContextualCeldas(Me, New CompletarMenuContextualCeldasEventArgs(Me.ctxMenuRejilla))
            Return Me.ctxMenuRejilla
        End Function

#End Region


#Region "Atr. Ctrles"

#End Region


#Region "Eventos del Menu Rk"


        ''' <summary>
        ''' The menu handlers share one pattern: show a wait cursor, report any exception through
        ''' the message manager, and restore the default cursor in Finally, even on error.
        ''' </summary>
        Private Sub tlCopiarCelda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCopiarCelda.Click
            Try
                Me.Cursor = Cursors.WaitCursor
                CopiarCeldaAClipboard(dtGrid.CurrentCell)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub


        Private Sub tlCopiarFila_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlCopiarFila.Click
            Try
                Me.Cursor = Cursors.WaitCursor
                If dtGrid.CurrentRow IsNot Nothing Then
                    ' The single current row is wrapped in a list so it can use the same
                    ' IEnumerable-based copy as multi-row selections.
                    Dim lstFilas As New List(Of DataGridViewRow)()
                    lstFilas.Add(dtGrid.CurrentRow)
                    Me.CopiarFilasAClipboard(lstFilas, True)
                End If
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub


        Private Sub tlCopiarFilas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlCopiarFilas.Click
            Try
                Me.Cursor = Cursors.WaitCursor
                CopiarFilasAClipboard(dtGrid.SelectedRows, True)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        Private Sub tlCopiarColumna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlCopiarColumna.Click
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.CopiarColumnaAClipboard(ColumnaActual)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        Private Sub tlCopiarRejilla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlCopiarRejilla.Click
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Copies every row in the grid, not only the selected ones, with the header line.
                Me.CopiarFilasAClipboard(dtGrid.Rows, True)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        Private Sub AjustarAlturaDeFilaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tlAjustarAlturaFilas.Click
            Try
                ' AllCells sizes each row to fit the content of all its cells, including cells
                ' outside the visible area.
                Me.dtGrid.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

#End Region

#Region "Métodos privados"

        ''' <summary>
        ''' Copies the cell's formatted value, i.e. the text as displayed rather than the raw bound
        ''' value; passing True keeps the data on the clipboard after the application exits.
        ''' </summary>
        Friend Sub CopiarCeldaAClipboard(ByVal celda As DataGridViewCell)
            If celda IsNot Nothing Then
                Windows.Forms.Clipboard.SetDataObject(celda.FormattedValue.ToString, True)
            End If
        End Sub

        ''' <summary>
        ''' Produces one formatted value per line with a trailing newline, in grid row order; cells
        ''' are looked up by the column's Nombre.
        ''' </summary>
        Friend Sub CopiarColumnaAClipboard(ByVal columna As IColumna)
            If columna IsNot Nothing Then
                Dim sb As New Text.StringBuilder
                For Each fila As DataGridViewRow In dtGrid.Rows
                    sb.Append(fila.Cells(columna.Nombre).FormattedValue.ToString)
                    sb.Append(Environment.NewLine)
                Next
                Windows.Forms.Clipboard.SetDataObject(sb.ToString, True)
            End If
        End Sub

        ''' <summary>
        ''' Builds tab-separated text with one line per row: with columns A, B, C and headers on,
        ''' the text starts "A&lt;tab&gt;B&lt;tab&gt;C" plus a newline, then each row's formatted
        ''' values in the same column order.
        ''' </summary>
        Friend Sub CopiarFilasAClipboard(ByVal filas As System.Collections.IEnumerable, ByVal copiarCabeceras As Boolean)
            Dim sb As New Text.StringBuilder

            ' Only visible columns are copied, in display order, so the text matches what is on
            ' screen.
            Dim columnas() As IColumna = DameColumnasVisiblesOrdenadas()
            'columnas
            If copiarCabeceras Then
                For i As Integer = 0 To columnas.Length - 1
                    sb.Append(columnas(i).Nombre)
                    If i <> columnas.Length - 1 Then sb.Append(vbTab)
                Next
                sb.Append(Environment.NewLine)
            End If
            'filas
            For Each fila As DataGridViewRow In filas
                For i As Integer = 0 To columnas.Length - 1
                    sb.Append(fila.Cells(columnas(i).Nombre).FormattedValue.ToString)
                    If i <> columnas.Length - 1 Then sb.Append(vbTab)
                Next
                sb.Append(Environment.NewLine)
            Next
            Windows.Forms.Clipboard.SetDataObject(sb.ToString, True)
        End Sub


        ''' <summary>
        ''' When the source and destination differ in frozen state, both are unfrozen before the
        ''' move so the column is not placed across the frozen boundary; the source then takes the
        ''' destination's display position.
        ''' </summary>
        Private Sub MoverColumnas(ByVal indiceOrigen As Integer, ByVal columnaDestino As IColumna)
            If columnaDestino.Congelada <> dtGrid.Columns(indiceOrigen).Frozen Then
                columnaDestino.Congelada = False
                dtGrid.Columns(indiceOrigen).Frozen = False
            End If
            dtGrid.Columns(indiceOrigen).DisplayIndex = columnaDestino.OrdenVisualizacion
        End Sub

        ''' <summary>
        ''' Starts a column drag: when the mouse is inside the header cell's hit area, it scrolls
        ''' the column fully into view, captures its image at 50 alpha and stores it with the grab
        ''' offset in m_draggedColumn.
        ''' </summary>
        Private Sub ColumnManager(ByVal hti As DataGridView.HitTestInfo, ByVal e As MouseEventArgs)
            Dim columnX As Integer = hti.ColumnX
            Dim columnY As Integer = hti.RowY
            Dim columnWidth As Integer = dtGrid.Columns(hti.ColumnIndex).Width

            Dim rect As Rectangle = dtGrid.GetColumnDisplayRectangle(hti.ColumnIndex, True)
            Dim columnHeight As Integer = rect.Height
            Dim imageSize As Size = Size.Empty

            'ge the rectangle for the bitmap area
            If columnX + 5 <= e.X AndAlso columnX + columnWidth - 5 >= e.X AndAlso columnY + 0 <= e.Y AndAlso columnY + columnHeight - 12 >= e.Y Then 'The point is within the column rect
                ' A column wider than the visible area, minus the row headers, cannot be brought
                ' fully into view, so no drag is started.
                If columnWidth <= dtGrid.ClientSize.Width - dtGrid.RowHeadersWidth Then 'No se muestran columnas comportamiento raro
                    If columnX + columnWidth > dtGrid.ClientSize.Width - VerticalScrollBar.Width Then 'El button derecho del rect se sale a la derecha
                        ' Scrolls right by the overflow plus 2 pixels: with client width 500,
                        ' scrollbar 17, columnX 400 and width 150, the amount is
                        ' 150-(500-17-400)+2 = 69, so the column then starts at 331 and ends at
                        ' 481, inside 483.
                        Dim ammount As Integer = columnWidth - (dtGrid.ClientSize.Width - VerticalScrollBar.Width - columnX) + 2
                        MoveHorizScrollBar(ammount)
                        columnX = columnX - ammount
                    ElseIf dtGrid.RowHeadersVisible AndAlso columnX < dtGrid.RowHeadersWidth Then 'El button izqdo del rect intersecta con la columna 0
                        MoveHorizScrollBar(columnX - dtGrid.RowHeadersWidth)
                        columnX = dtGrid.RowHeadersWidth
                    ElseIf columnX < 0 Then 'El button izqdo del rect intersecta con la columna 0
                        Dim ammount As Integer = 0
                        For i As Integer = 0 To hti.ColumnIndex - 1
                            ammount += dtGrid.Columns(i).Width
                        Next
                        MoveHorizScrollBar(columnX)
                        columnX = 0
                    End If
                    ' columnX has already been corrected for the scroll, so the capture and the
                    ' dragged region line up with where the column is now drawn.
                    Dim pnt As New Point(columnX, columnY)
                    Dim blackRegion As New Rectangle(columnX, columnY, columnWidth, columnHeight)
                    ' Keeps the point where the column was grabbed, so the dragged image stays
                    ' under the cursor at the same relative position.
                    Dim mouseOffset As New Point(e.X - columnX, e.Y - columnY)
                    imageSize = New Size(columnWidth, columnHeight)
                    Dim b As Bitmap = Util.DameCapturaPantalla(dtGrid, pnt, imageSize)
                    b = Util.AplicaImageAlpha(b, 50)
                    m_draggedColumn = New DraggedDataGridColumn(hti.ColumnIndex, blackRegion, mouseOffset, b)
                    m_draggedColumn.CurrentRegion = blackRegion
                End If
            End If

        End Sub

        ''' <summary>
        ''' Scrolls horizontally by amount and clamps the new offset to the range 0 to Maximum -
        ''' LargeChange - SmallChange. The dragged column's region is moved by the opposite of the
        ''' scroll actually applied, so it stays over the same column.
        ''' </summary>
        Private Sub MoveHorizScrollBar(ByVal amount As Integer)

            Dim newOffset As Integer
            ' Past the left end the offset is clamped to 0: e.g. offset 30 with amount -50 scrolls
            ' only 30 pixels, so the region moves right by 30.
            If dtGrid.HorizontalScrollingOffset + amount < 0 Then
                If m_draggedColumn IsNot Nothing Then
                    m_draggedColumn.MoverBlackRegion(dtGrid.HorizontalScrollingOffset)
                End If
                newOffset = 0
            ElseIf dtGrid.HorizontalScrollingOffset + HorizontalScrollBar.LargeChange + HorizontalScrollBar.SmallChange + amount > HorizontalScrollBar.Maximum Then
                If m_draggedColumn IsNot Nothing Then
                    m_draggedColumn.MoverBlackRegion(-HorizontalScrollBar.Maximum + dtGrid.HorizontalScrollingOffset + HorizontalScrollBar.LargeChange + HorizontalScrollBar.SmallChange)
                End If
                newOffset = HorizontalScrollBar.Maximum - HorizontalScrollBar.LargeChange - HorizontalScrollBar.SmallChange
            Else
                If m_draggedColumn IsNot Nothing Then
                    m_draggedColumn.MoverBlackRegion(-amount)
                End If
                newOffset = dtGrid.HorizontalScrollingOffset + amount
            End If

            ' The offset is set only when the scrollbar is visible, but the grid is still
            ' invalidated so the dragged image is repainted.
            If HorizontalScrollBar.Visible Then
                dtGrid.HorizontalScrollingOffset = newOffset
            End If


            dtGrid.Invalidate(False)
        End Sub


#End Region


    End Class

End Namespace
