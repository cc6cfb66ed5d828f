' Keeps the grid control (dtGrid) bound to one table of _dataSource, and handles selection,
' filtering, ordering, permissions and combo-box domains for it. AsignarDataSource builds a
' read-limited DataView over the table and wraps it in a BindingSource, which is the single source
' behind dtGrid and behind the position, sort and filter properties here. It reconciles the grid's
' columns with the table and wires CurrentChanged and RowChanged so that row moves raise
' FilaIndiceChanged and data edits refresh the groupings. DesasignarDataSource undoes the same
' wiring. Selection calls made while the control is hidden only store their request in pending
' fields. Combo domains are kept in the dominios array, which AsignarDataSource reads only when it
' creates a missing column, so a newly added domain reaches the grid on the next assignment.
Option Explicit On

Imports System.Linq
Imports Galvelor.GARRATRA.Controles.Rejilla.DataGrid
Imports Galvelor.GARRATRA.Controles.Rejilla.Agrupaciones
Imports System.ComponentModel


Namespace Rejilla
    Partial Public Class Rejilla
        Inherits System.Windows.Forms.UserControl

#Region "Propiedades"

#Region "Funcionalidad de DataGridView"

        Public Overrides Property Font() As Font
            Get
                Return MyBase.Font
            End Get
            Set(ByVal value As Font)
                ' A Nothing font is replaced by the shared default, so the base control never
                ' receives Nothing and a reset returns to Util.Fuente.
                If value Is Nothing Then
                    value = Util.Fuente
                End If
                MyBase.Font = value
            End Set
        End Property

        ''' <summary>
        ''' WinForms calls ShouldSerializeFont by naming convention. Returning False when the font
        ''' equals Util.Fuente keeps the designer from writing out the default font, so only real
        ''' overrides are persisted.
        ''' </summary>
        Private Function ShouldSerializeFont() As Boolean
            If Util.FuentesIguales(Me.Font, Galvelor.GARRATRA.Controles.Util.Fuente) = True Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Property IndiceActualEnVista() As Integer
            Get
                ' -1 means there is no bound view, matching the BindingSource convention for "no
                ' current item".
                If _binding Is Nothing Then
                    Return -1
                Else
                    Return _binding.Position
                End If
            End Get
            Set(ByVal value As Integer)
                ' Cuando se intenta seleccionar una fila en el primer control hijo, si la primera columna de este es invisible
                ' la primera celda no se marca como visible y no se puede PosicionarCelda a una celda no Visible.
                ' Por ese motivo se fuerza que la primera columna sea visible durante la ejecución del método.
                Dim columna As IColumna = DameColumnaDisplay(0)
                Dim columnaEraVisible As Boolean = True
                If Not columna Is Nothing Then
                    columnaEraVisible = columna.Visible
                    columna.Visible = True
                End If

                If Not (_binding Is Nothing) Then
                    ' Assigning the same Position does not raise CurrentChanged on a
                    ' BindingSource, so the event is raised by hand here. Otherwise the change
                    ' reaches listeners through binding_CurrentChanged, so either path notifies
                    ' them once.
                    If _binding.Position = value Then
                        RaiseEvent FilaIndiceChanged(Me, New EventArgs)
                    Else
                        _binding.Position = value
                    End If
                End If

                ' Visibility is restored only if it was actually changed above, so a column that
                ' was already visible is left untouched.
                If Not columna Is Nothing AndAlso columna.Visible <> columnaEraVisible Then
                    columna.Visible = columnaEraVisible
                End If

                ' After the move, a grid left with no current cell falls back to the first
                ' displayed cell. The Visible check matters because DataGridView throws when
                ' CurrentCell is set to an invisible cell.
                If dtGrid.CurrentCell Is Nothing AndAlso
                    Not dtGrid.FirstDisplayedCell Is Nothing AndAlso
                    dtGrid.FirstDisplayedCell.Visible Then dtGrid.CurrentCell = dtGrid.FirstDisplayedCell
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue tells the designer not to serialize Ampliado. The setter always stores the
        ''' mode and then pushes a whole preset into Propiedades. Reducido hides the status bar,
        ''' title and row headers, removes grid lines and turns the alternating row colour into the
        ''' plain window colour.
        ''' </summary>
        <System.ComponentModel.DefaultValue(GetType(ModoDeVisualizacion), "Ampliado")> _
        Public Property ModoVisualizacion() As ModoDeVisualizacion
            Get
                Return mModoVisualizacion
            End Get
            Set(ByVal value As ModoDeVisualizacion)
                mModoVisualizacion = value
                Select Case value
                    Case ModoDeVisualizacion.Ampliado
                        Me.Propiedades.VisibleBarraEstado = True
                        Me.Propiedades.TituloVisible = True
                        Me.Propiedades.VisibleCabeceraFilas = True
                        Me.Propiedades.EstiloLineaRejilla = DataGridViewCellBorderStyle.Single
                        Me.Propiedades.ColorAlternado = Color.FromArgb(235, 235, 241)
                        Me.Propiedades.FuenteTextoTitulo = Util.FuenteMayor(2, True)
                        Me.Propiedades.FuenteTextoGrid = Util.Fuente
                        Me.Propiedades.FuenteTextoCabecera = Util.Fuente
                        Me.Propiedades.OscurecerColumnaActual = True
                        Me.Propiedades.PermitirCambiarAlturaCelda = True
                    Case ModoDeVisualizacion.Reducido
                        Me.Propiedades.VisibleBarraEstado = False
                        Me.Propiedades.TituloVisible = False
                        Me.Propiedades.VisibleCabeceraFilas = False
                        Me.Propiedades.EstiloLineaRejilla = DataGridViewCellBorderStyle.None
                        Me.Propiedades.ColorAlternado = Color.FromKnownColor(KnownColor.Window)
                        Me.Propiedades.FuenteTextoTitulo = Util.FuenteMayor(1, True)
                        Me.Propiedades.FuenteTextoGrid = Util.FuenteMayor(-1)
                        Me.Propiedades.FuenteTextoCabecera = Util.FuenteMayor(-1)
                        Me.Propiedades.OscurecerColumnaActual = False
                        Me.Propiedades.PermitirCambiarAlturaCelda = False
                End Select
            End Set
        End Property

#End Region

#Region "Funcionalidad añadida"

        'Filtro aplicado por el usuario
        Friend Property FiltroUsuario() As String
            Get
                Return mFiltroUsuario
            End Get
            Set(ByVal value As String)
                mFiltroUsuario = value
                ' In VB a Nothing string compares equal to "", so clearing the filter with either
                ' value shows the empty-filter icon.
                If mFiltroUsuario = "" Then
                    btnFiltro.Image = My.Resources.FuncFiltro.ToBitmap
                Else
                    btnFiltro.Image = My.Resources.FuncFiltroLleno.ToBitmap
                End If
            End Set
        End Property

        ''' <summary>
        ''' The list of earlier filters has no backing field; the drop-down items of btnFiltro are
        ''' the storage, and the getter rebuilds the list from their texts.
        ''' </summary>
        Friend Property FiltrosAntiguos() As List(Of String)
            Get
                Dim lista As New List(Of String)
                For Each elem As ToolStripMenuItem In btnFiltro.DropDownItems
                    lista.Add(elem.Text)
                Next
                Return lista
            End Get
            Set(ByVal value As List(Of String))
                For Each elem As ToolStripItem In btnFiltro.DropDownItems
                    ' Handlers are detached before Clear, so the discarded items no longer point
                    ' to FiltroItemClick.
                    RemoveHandler elem.Click, AddressOf FiltroItemClick
                Next
                btnFiltro.DropDownItems.Clear()

                For Each filtro As String In value
                    Dim itemboton As New ToolStripMenuItem(filtro, Nothing, AddressOf FiltroItemClick)
                    ' The check mark compares against the current mFiltroUsuario, so FiltroUsuario
                    ' must be set before this list for the mark to match. Duplicate texts each
                    ' become an item and each gets checked on a match.
                    If filtro = mFiltroUsuario Then itemboton.Checked = True
                    btnFiltro.DropDownItems.Add(itemboton)
                Next
            End Set
        End Property

        Private ReadOnly Property HorizontalScrollBar() As ScrollBar
            Get
                ' The grid's scroll bars are fetched once and cached: child control 0 is taken as
                ' the horizontal bar and child 1 as the vertical one.
                If HScrollBar Is Nothing Then HScrollBar = DirectCast(dtGrid.Controls(0), ScrollBar)
                Return HScrollBar
            End Get
        End Property

        Private ReadOnly Property VerticalScrollBar() As ScrollBar
            Get
                If VScrollBar Is Nothing Then VScrollBar = DirectCast(dtGrid.Controls(1), ScrollBar)
                Return VScrollBar
            End Get
        End Property

        <System.ComponentModel.DefaultValue(False)> _
        Friend Property EventosBindingSource() As Boolean
            Get
                ' Without a binding this reads False and the setter does nothing. While it is
                ' False the BindingSource raises no ListChanged, so the grid does not refresh
                ' until it is turned back on (ResetBinding can then force a full refresh).
                If _binding Is Nothing Then Return False
                Return _binding.RaiseListChangedEvents
            End Get
            Set(value As Boolean)
                If Not (_binding Is Nothing) Then _binding.RaiseListChangedEvents = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue("")> _
        Friend Property VistaOrden() As String
            Get
                If _binding Is Nothing Then Return ""
                ' The getter reads Sort from the DataView while the setter goes through
                ' BindingSource.Sort; both end up on the same view because the BindingSource
                ' forwards Sort to its list. The cast relies on AsignarDataSource always binding a
                ' DataView.
                Return CType(_binding.DataSource, DataView).Sort
            End Get
            Set(ByVal value As String)
                If Not _binding Is Nothing Then
                    Try
                        ' An invalid sort string, such as one naming a column the table lacks,
                        ' throws here and is swallowed, so the previous order stays in effect.
                        _binding.Sort = value
                    Catch ex As Exception
                        'Si la ordenación es incorrecta, la ignoramos si el xml la ha metido a mano.
                    End Try
                End If
            End Set
        End Property


        <System.ComponentModel.DefaultValue("")> _
        Friend Property VistaFiltro() As String
            Get
                If _binding Is Nothing Then Return ""
                Return _binding.Filter
            End Get
            Set(ByVal value As String)
                ' An unchanged filter is skipped entirely, so reassigning the current expression
                ' causes no refresh and no exception.
                If Not (_binding Is Nothing) AndAlso _binding.Filter <> value Then
                    ' Cuando se aplica un filtro, si los filtros que se aplican son incorrectos salta una excepcion.
                    ' Cuando salta el padre captura la excepción y no aplica el cambio, pero antes de saltar la
                    ' excepción se han hecho visibles todas las filas y columnas, y durante la ejecución del resto
                    ' del método PirulisisFilas no se puede evaluar la expresión, por lo tanto se produce una
                    ' excepcion en el padre.

                    ' Para evitar el problema ponemos un Try para que comprueba si se produce excepcion, restablece
                    ' el filtro a "" y lanza la excepcion. De esta forma se filtra un filtro vacío en el control.
                    ' Cuando salta la excepcion en el padre no detecta cambios, y el control queda con filtro "".
                    Dim columna As IColumna = DameColumnaDisplay(0)
                    Dim columnaEraVisible As Boolean = True
                    If Not columna Is Nothing Then
                        columnaEraVisible = columna.Visible
                    End If

                    ' The active filter is kept so it can be put back if the new expression fails.
                    Dim filtroActual As String = _binding.Filter

                    Try
                        _binding.Filter = value
                    Catch ex As Exception
                        ' On failure the previous filter, not an empty one, is restored before the
                        ' localized ApplicationException is thrown, so the view is left as it was.
                        _binding.Filter = filtroActual
                        Throw New ApplicationException(String.Format(My.Resources.ErrorRejillaFiltroIncorrecto, value))
                    Finally
                        ' This runs on both success and failure, because applying a filter can
                        ' change the visibility of the first displayed column.
                        If Not columna Is Nothing AndAlso columna.Visible <> columnaEraVisible Then
                            columna.Visible = columnaEraVisible
                        End If
                    End Try
                End If
            End Set
        End Property

        Default Friend ReadOnly Property VistaItem(ByVal index As Integer) As DataRowView
            Get
                If _binding Is Nothing Then
                    Return Nothing
                Else
                    ' Out-of-range indexes give Nothing instead of an exception: with 5 rows in
                    ' the view, both -1 and 5 return Nothing. Indexes follow the filtered and
                    ' sorted order of the view, not the table order.
                    Return CType(If(0 <= index AndAlso index < _binding.Count, _binding(index), Nothing), DataRowView)
                End If
            End Get
        End Property
#End Region

#End Region

#Region "Métodos"

        Friend Sub DesasignarDataSource()
            ' Both events carry the same _dataSource, which this method does not clear, so
            ' listeners still see the DataSet while the binding is gone.
            RaiseEvent AsignandoDataSource(Me, New DataSourceEventArgs(_dataSource))
            If Not (_binding Is Nothing) Then
                ' Handlers come off before Dispose, so the old table's RowChanged can no longer
                ' call back into this control after the detach.
                RemoveHandler _binding.CurrentChanged, AddressOf binding_CurrentChanged
                If Not (_binding.DataSource Is Nothing) AndAlso TypeOf _binding.DataSource Is DataView Then
                    RemoveHandler CType(_binding.DataSource, DataView).Table.RowChanged, AddressOf Tabla_RowChanged
                End If
                _binding.Dispose()
            End If
            _binding = Nothing
            m_columnas = New IColumna() {}
            dtGrid.DataSource = Nothing
            dtGrid.DataMember = ""
            ' Clearing the grid's columns also drops designer columns, so a later
            ' AsignarDataSource will build every column from the table.
            dtGrid.Columns.Clear()
            RaiseEvent DataSourceAsignado(Me, New DataSourceEventArgs(_dataSource))
        End Sub

        Friend Sub AsignarDataSource()
            ' The first block repeats the teardown of DesasignarDataSource so that a second
            ' assignment never leaves handlers attached to the previous table. _dataSource and
            ' _nombreTabla must be set before calling.
            RaiseEvent AsignandoDataSource(Me, New DataSourceEventArgs(_dataSource))
            If Not (_binding Is Nothing) Then
                RemoveHandler _binding.CurrentChanged, AddressOf binding_CurrentChanged
                If Not (_binding.DataSource Is Nothing) AndAlso TypeOf _binding.DataSource Is DataView Then
                    RemoveHandler CType(_binding.DataSource, DataView).Table.RowChanged, AddressOf Tabla_RowChanged
                End If
                _binding.Dispose()
            End If
            _binding = Nothing
            m_columnas = New IColumna() {} 'Limpiamos el array de columnas
            Dim tabla As DataTable = _dataSource.Tables(_nombreTabla)
            Dim vista As DataView = New DataView(tabla)
            ' Rows can never be added or deleted through the grid; editing follows ReadOnly as it
            ' is at assignment time, so changing ReadOnly later needs a new assignment.
            vista.AllowNew = False
            vista.AllowDelete = False
            vista.AllowEdit = Not Me.ReadOnly
            _binding = New BindingSource()
            _binding.DataSource = vista
            dtGrid.AutoGenerateColumns = False
            ' The loop runs backwards because removing a column shifts the indexes of the ones
            ' after it. Columns whose DataPropertyName is not a table column are dropped; the
            ' others are kept and reused below.
            For i As Integer = dtGrid.Columns.Count - 1 To 0 Step -1
                Dim col As DataGridViewColumn = dtGrid.Columns(i)
                If tabla.Columns(col.DataPropertyName) Is Nothing Then dtGrid.Columns.Remove(col)
            Next
            dtGrid.DataSource = _binding
            AddHandler _binding.CurrentChanged, AddressOf binding_CurrentChanged
            AddHandler vista.Table.RowChanged, AddressOf Tabla_RowChanged
            ' Calling the handler once by hand raises FilaIndiceChanged for the starting position,
            ' because binding the grid does not go through the handler attached a line earlier.
            Me.binding_CurrentChanged(Me, New EventArgs)

            ' One wrapper slot per table column, so a slot index matches the table column index,
            ' not the grid display order.
            ReDim m_columnas(tabla.Columns.Count - 1)

            'Creación de las columnas y almacenamiento de los objetos temporales
            For indiceColumna As Integer = 0 To tabla.Columns.Count - 1
                Dim columna As DataGridViewColumn = Nothing
                ' The check is by column Name, while the pruning above was by DataPropertyName, so
                ' a kept designer column must also be named after its table column to be reused
                ' rather than duplicated.
                If Not dtGrid.Columns.Contains(tabla.Columns(indiceColumna).ColumnName) Then
                    Dim columnaDato As DataColumn = tabla.Columns(indiceColumna)
                    'Comprobamos si la columna es un dominio
                    For Each item As DataGridViewColumn In dominios
                        If item.Name = columnaDato.ColumnName Then
                            columna = item
                        End If
                    Next

                    'Si es un dominio, ya tenemos referenciada la columna, si no es un dominio, la definimos
                    If columna Is Nothing Then
                        'CheckBox o Normal
                        If columnaDato.DataType Is GetType(Boolean) Then
                            columna = New DataGridViewCheckBoxColumn
                            ' Boolean columns get a three-state check box, so a third,
                            ' indeterminate state is available for null values.
                            DirectCast(columna, DataGridViewCheckBoxColumn).ThreeState = True
                        Else
                            columna = New DataGridViewTextBoxColumn
                        End If
                    End If

                    columna.Name = columnaDato.ColumnName
                    columna.DataPropertyName = columnaDato.ColumnName
                    ' Mono does not take the type from the binding; IColumna.TipoDatos reads it.
                    columna.ValueType = columnaDato.DataType

                    Me.dtGrid.Columns.Add(columna)
                Else
                    columna = dtGrid.Columns(tabla.Columns(indiceColumna).ColumnName)
                End If
                Me.DameColumnas()(indiceColumna) = New IColumna(dtGrid, columna.Name)
            Next

            ' Formatting runs only after every table column has a grid column and a wrapper.
            AplicarFormato(vista.Table)

            RaiseEvent DataSourceAsignado(Me, New DataSourceEventArgs(_dataSource))
        End Sub

        Private Sub binding_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                ' CurrentCellAddress.X is the current column index, or -1 when there is no current
                ' cell. It is stored before listeners run so they see the column for the new row.
                Me.indiceColumnaActualAPintar = Me.dtGrid.CurrentCellAddress.X
                RaiseEvent FilaIndiceChanged(Me, e)
            Catch ex As Exception
                ' Exceptions raised by FilaIndiceChanged handlers are shown to the user here
                ' instead of escaping into the BindingSource event.
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
            End Try
        End Sub

        Private Sub Tabla_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            Select Case e.Action
                ' Every row action except Nothing, Rollback and Commit refreshes the groupings.
                ' The False argument keeps the tree's expansion as the user left it.
                Case DataRowAction.Delete, DataRowAction.Change, DataRowAction.Add, DataRowAction.ChangeOriginal, DataRowAction.ChangeCurrentAndOriginal
                    ActualizaAgrupaciones(False)
            End Select
        End Sub

        Friend Sub ResetBinding()
            If Not (_binding Is Nothing) Then
                ' False means only the values changed, not the schema, so the grid re-reads its
                ' rows without rebuilding its columns.
                _binding.ResetBindings(False)
            End If
        End Sub

        Public Function FilasSeleccionadas() As DataRow()
            Try
                ' An unbound grid, or any failure while reading the rows, gives an empty array
                ' instead of an exception.
                If dtGrid.DataSource Is Nothing Then
                    Return New DataRow() {}
                End If
                Dim resultado As DataRow() = New DataRow(dtGrid.SelectedRows.Count - 1) {}
                Dim i As Integer = 0
                For Each fila As DataGridViewRow In dtGrid.SelectedRows
                    ' Rows come back in the order of the grid's SelectedRows collection, which
                    ' need not be the display order.
                    resultado(i) = DirectCast(fila.DataBoundItem, DataRowView).Row
                    i += 1
                Next
                Return resultado
            Catch ex As Exception
                Return New DataRow() {}
            End Try
        End Function

        Public Function FilasVisibles() As DataRow()
            ' The array is sized from the view, so filtered-out rows are excluded. With 0 rows the
            ' bound is -1, which in VB gives an empty array.
            Dim resultado(Me.NumeroFilasEnVista - 1) As DataRow
            For i = 0 To NumeroFilasEnVista - 1
                resultado(i) = Me.VistaItem(i).Row
            Next
            Return resultado
        End Function

        Public Function ObtenerFiltroArbol() As String
            Return ArbolAgr.DameFiltroSeleccionado
        End Function

        Public Sub ActualizaAgrupaciones(ByVal expandirTodo As Boolean)
            ' In tree mode the tree is rebuilt from the whole table plus DameFiltroFijoUsuario and
            ' the grouping list, and expandirTodo is used only there. Other modes hide the tree
            ' and refresh only the bar.
            If Me.mTipoAgrupacion = TipoAgrupacion.Arbol Then
                BarraAgrupaciones.Visible = False
                ArbolAgr.CreaArbol(Me._dataSource.Tables(_nombreTabla), Me.DameFiltroFijoUsuario, Me.DameAgrupaciones, expandirTodo)
            Else
                ArbolAgr.Visible = False
                ActualizaBarraAgrupaciones()
            End If
        End Sub

        Public Sub RedimensionarTodasFilasVisibles()
            ' The new height is the control's own height outside the grid, plus the top offset of
            ' the first displayed cell's content, plus each row at its template height and one
            ' more pixel. For example, height 300 and grid 250 give 50; with offset 20 and 10 rows
            ' of 22 the result is 50 + 20 + 230 = 300. At least one cell must be displayed.
            Dim nuevaAltura As Integer = Me.Height
            nuevaAltura -= Me.dtGrid.Height
            nuevaAltura += Me.dtGrid.FirstDisplayedCell.ContentBounds.Top
            nuevaAltura += Me.NumeroFilasEnVista * (Me.dtGrid.RowTemplate.Height + 1)
            Me.Height = nuevaAltura
        End Sub

        Public Sub AplicarOrden(ByVal ordenacion As String)
            ' Going through VistaOrden means an invalid order is silently ignored.
            Me.VistaOrden = ordenacion
        End Sub

        ''' <summary>
        ''' Selecciona las filas indicadas sin deseleccionar las que ya estén seleccionadas.
        ''' </summary>
        ''' <param name="filas">Filas a seleccionar.</param>
        ''' <remarks>La primera fila de las indicadas será el indice de la rejilla, el resto de filas
        ''' se seleccionarán de forma que sea posible desplazarse de una a otra usando las fechas arriba y
        ''' abajo del teclado, las filas no adyacentes no serán seleccionadas.</remarks>
        Public Sub SeleccionarFilas(ByVal filas As DataRow())
            ' True is passed, so this overload clears the current selection first.
            SeleccionarFilas(filas, True)
        End Sub

        Public Sub SeleccionarFilas(ByVal filas As DataRow(), ByVal deseleccionarResto As Boolean)
            ' While hidden, the grid is not touched: the rows and the flag are only stored in the
            ' pending fields.
            If Not Me.Visible Then
                iFilasPendientesASeleccionar = filas
                bDeseleccionarElResto = deseleccionarResto
            Else
                If deseleccionarResto Then
                    dtGrid.ClearSelection()
                    ' -1 resets the current position, so the first matched row below becomes the
                    ' current row.
                    Me.IndiceActualEnVista = -1
                End If

                Dim ht As New Hashtable
                For Each fila As DataRow In filas
                    ' Hashtable.Add throws when the same row appears twice in filas.
                    ht.Add(fila, fila)
                Next

                Dim filaActual As Boolean = False
                For Each fila As DataGridViewRow In dtGrid.Rows
                    If ht.Contains(DirectCast(fila.DataBoundItem, DataRowView).Row) Then
                        If Not filaActual Then
                            ' Only the first match in grid order becomes the current row. For
                            ' example, with filas {r7, r2} where r2 is at index 1 and r7 at index
                            ' 4, index 1 becomes current and both rows are selected.
                            Me.IndiceActualEnVista = fila.Index
                            filaActual = True
                        End If
                        fila.Selected = True
                        ht.Remove(DirectCast(fila.DataBoundItem, DataRowView).Row)
                    End If
                    ' Found rows are removed from the table, so the scan stops as soon as every
                    ' requested row is found. An empty filas stops after the first grid row.
                    If ht.Count = 0 Then Exit Sub
                Next
            End If
        End Sub

        Public Sub PosicionarCelda(ByVal indiceFila As Integer, ByVal indiceColumna As Integer)
            ' Out-of-range coordinates are ignored without an error. An invisible target cell
            ' still makes the CurrentCell assignment throw.
            If indiceFila >= 0 AndAlso dtGrid.Rows.Count > indiceFila _
                    AndAlso indiceColumna >= 0 AndAlso dtGrid.Columns.Count > indiceColumna Then
                dtGrid.CurrentCell = dtGrid.Rows(indiceFila).Cells(indiceColumna)
            End If
        End Sub

        Public Sub SeleccionarFila(ByVal indice As Integer)
            SeleccionarFila(indice, True)
        End Sub

        Public Sub SeleccionarFila(indice As Integer, deseleccionarResto As Boolean)
            If Not Me.Visible Then
                ' This shares bDeseleccionarElResto with the row-based pending request, so the
                ' latest hidden call sets the flag for both.
                iIndicePendienteASeleccionar = indice
                bDeseleccionarElResto = deseleccionarResto
            Else
                If deseleccionarResto Then dtGrid.ClearSelection()
                ForzarSeleccionFila(indice)
            End If
        End Sub

        Friend Sub ForzarSeleccionFila(ByVal indice As Integer)
            ' Grid row indexes and view positions are the same here because the grid is bound to
            ' _binding, so one index drives both the position and the grid row.
            If indice >= 0 AndAlso indice < NumeroFilasEnVista Then
                IndiceActualEnVista = indice
                dtGrid.Rows(indice).Selected = True
            End If
        End Sub

        Friend Sub ForzarSeleccionFila(ByVal fila As System.Data.DataRow)
            If Not fila Is Nothing Then
                For Each rowRejilla As DataGridViewRow In dtGrid.Rows
                    ' Rows are matched by reference and the whole grid is scanned, so a matched
                    ' row ends up as the current row.
                    If DirectCast(rowRejilla.DataBoundItem, DataRowView).Row Is fila Then
                        IndiceActualEnVista = rowRejilla.Index
                        rowRejilla.Selected = True
                    End If
                Next
            Else
                ' A Nothing row falls back to selecting index 0 without clearing the selection.
                SeleccionarFila(0, False)
            End If
        End Sub

        Public Sub SeleccionarFila(ByVal fila As DataRow)
            SeleccionarFila(fila, True)
        End Sub

        Public Sub SeleccionarFila(ByVal fila As System.Data.DataRow, deseleccionarResto As Boolean)
            ' Unlike the index overload, the selection is cleared and the tree node is selected
            ' even when the control is hidden; only the grid row is deferred.
            If deseleccionarResto Then dtGrid.ClearSelection()
            Me.ArbolAgr.SeleccionarNodo(fila, Me.DameAgrupaciones)
            If Not Me.Visible Then
                ' The single row is stored as a one-element array, so deferred single-row and
                ' multi-row requests share the same pending field.
                iFilasPendientesASeleccionar = New DataRow() {fila}
                bDeseleccionarElResto = deseleccionarResto
            Else
                ForzarSeleccionFila(fila)
            End If
        End Sub

        Public Sub QuitarTodosPermisos()
            ' Every value of the enum is switched off, so permissions added to the enum later are
            ' covered without changing this loop.
            For Each valor As Permisos.EnumPermisos In [Enum].GetValues(GetType(Permisos.EnumPermisos))
                Me.Propiedades.Permisos(valor) = False
            Next
        End Sub

        Public Sub AplicarRol(ByVal mRol As Rol)
            ' Roles only switch permissions off, never on, so applying a role on top of an earlier
            ' one can only narrow them. Usuario removes 15, UsuarioAvanzado 11 (it keeps Buscar,
            ' RestablecerConfiguracion, VisibilidadColumnas and
            ' VisibilidadComponentesExtraRejilla), Administrador 2, and SuperAdministrador none,
            ' though PermisosAplicados is still raised.
            Select Case mRol
                Case Galvelor.GARRATRA.Controles.Rol.Usuario
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.Agrupaciones) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.Buscar) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.RestablecerConfiguracion) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPropia) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.FiltroUsuario) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.Imprimir) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.MoverColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.CongelarColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.VisibilidadComponentesExtraRejilla) = False
                Case Galvelor.GARRATRA.Controles.Rol.UsuarioAvanzado
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.Agrupaciones) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.CargarConfiguracionDesdeFichero) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionAFichero) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPropia) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.FiltroUsuario) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.Imprimir) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.MoverColumnas) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.CongelarColumnas) = False
                Case Galvelor.GARRATRA.Controles.Rol.Administrador
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.GuardarConfiguracionPorDefecto) = False
                    Me.Propiedades.Permisos(Permisos.EnumPermisos.ModificarNombreColumnas) = False
                Case Galvelor.GARRATRA.Controles.Rol.SuperAdministrador
            End Select
            RaiseEvent PermisosAplicados(Me, New EventArgs)
        End Sub

        Public Sub AgregarDominio(ByVal columna As String, _
                                        ByVal tabla As System.Data.DataTable, _
                                        ByVal displayMember As String, _
                                        ByVal valueMember As String)
            Dim cbCol As DataGridViewComboBoxColumn = Nothing
            ' Domains are found by DataPropertyName; Name and DataPropertyName are both set to the
            ' column name when a domain is created, so this stays consistent with the Name lookup
            ' in AsignarDataSource.
            For Each col As DataGridViewColumn In Me.dominios
                If col.DataPropertyName = columna AndAlso (TypeOf col Is DataGridViewComboBoxColumn) Then
                    cbCol = DirectCast(col, DataGridViewComboBoxColumn)
                    Exit For
                End If
            Next
            If cbCol Is Nothing Then
                cbCol = New DataGridViewComboBoxColumn()
                cbCol.Name = columna
                cbCol.DataPropertyName = columna
                ' ReDim Preserve with the current length as the new upper bound grows the array by
                ' one: with length 2 the bound becomes 2, giving length 3, and the new column goes
                ' at index 2.
                ReDim Preserve dominios(dominios.Length)
                dominios(dominios.Length - 1) = cbCol
            End If
            If cbCol.DisplayMember <> displayMember Then cbCol.DisplayMember = displayMember
            If cbCol.ValueMember <> valueMember Then cbCol.ValueMember = valueMember
            If cbCol.DataSource IsNot tabla Then cbCol.DataSource = tabla
            ' DisplayStyle Nothing draws the cell without a drop-down button, so a domain column
            ' looks like text until it is edited.
            cbCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        End Sub

        ''' <summary>
        ''' Items are KeyValuePair entries shown through Key and Value. Those members are set only
        ''' when the column is created, while the item list is cleared and refilled on every call,
        ''' so the latest dictionary replaces the earlier one.
        ''' </summary>
        Public Sub AgregarDominio(columna As String, _
                                  ByVal descripciones As Dictionary(Of Decimal, String))

            Dim cbCol As DataGridViewComboBoxColumn = Nothing
            For Each col As DataGridViewColumn In Me.dominios
                If col.DataPropertyName = columna AndAlso (TypeOf col Is DataGridViewComboBoxColumn) Then
                    cbCol = DirectCast(col, DataGridViewComboBoxColumn)
                    Exit For
                End If
            Next

            If cbCol Is Nothing Then
                cbCol = New DataGridViewComboBoxColumn()
                cbCol.Name = columna
                cbCol.DataPropertyName = columna
                ReDim Preserve dominios(dominios.Length)
                dominios(dominios.Length - 1) = cbCol
                cbCol.ValueMember = "Key"
                cbCol.DisplayMember = "Value"
            End If

            cbCol.Items.Clear()

            For Each elem As KeyValuePair(Of Decimal, String) In descripciones
                cbCol.Items.Add(elem)
            Next
            cbCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        End Sub

        ''' <summary>
        ''' Same as the Decimal overload except for the key type, so an Integer-keyed column stores
        ''' boxed Integer keys.
        ''' </summary>
        Public Sub AgregarDominio(columna As String, _
                                  ByVal descripciones As Dictionary(Of Integer, String))

            Dim cbCol As DataGridViewComboBoxColumn = Nothing
            For Each col As DataGridViewColumn In Me.dominios
                If col.DataPropertyName = columna AndAlso (TypeOf col Is DataGridViewComboBoxColumn) Then
                    cbCol = DirectCast(col, DataGridViewComboBoxColumn)
                    Exit For
                End If
            Next

            If cbCol Is Nothing Then
                cbCol = New DataGridViewComboBoxColumn()
                cbCol.Name = columna
                cbCol.DataPropertyName = columna
                ReDim Preserve dominios(dominios.Length)
                dominios(dominios.Length - 1) = cbCol
                cbCol.ValueMember = "Key"
                cbCol.DisplayMember = "Value"
            End If

            cbCol.Items.Clear()

            For Each elem As KeyValuePair(Of Integer, String) In descripciones
                cbCol.Items.Add(elem)
            Next
            cbCol.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        End Sub


#End Region

    End Class


End Namespace
