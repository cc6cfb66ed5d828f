' Partial class code for the grid control that manages its column descriptors, the grouping
' filters, text search and dragging columns by their headers. Column state lives in the IColumna
' array returned by DameColumnas and is matched to grid columns by name or display order. The row
' filter is the fixed filter, the user filter and the grouping filter, joined with AND in
' AplicarFiltro. The grouping filter comes from the ArbolAgr tree when it is visible, otherwise
' from the combos in BarraAgrupaciones. Those combos are rebuilt from DameAgrupaciones, and each
' combo writes its choice back to its column before refiltering.
Option Strict On
Option Explicit On 

Imports Microsoft.VisualBasic.CompilerServices
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Galvelor.GARRATRA.Controles.Rejilla.Agrupaciones
Imports System.Xml

Namespace Rejilla
Partial Public Class Rejilla
    Inherits UserControl
    Implements IControlDatosHijo

#Region "Gestión de dominios"

    ''' <summary>
    ''' Adds an image column for nombreColumna to the dominios array, unless one with that
    ''' DataPropertyName already exists. dominios must already hold an array, even an empty one, for
    ''' the loop and the ReDim to work.
    ''' </summary>
    Public Sub AgregarDominioImagenes(ByVal nombreColumna As String, ByVal losValoresSonIconos As Boolean)
        Dim dcNueva As DataGridViewImageColumn = Nothing
        ' A non-image column with the same property name does not block the add, so a field can
        ' hold both kinds.
        For Each dc As DataGridViewColumn In dominios
            If dc.DataPropertyName = nombreColumna AndAlso TypeOf dc Is DataGridViewImageColumn Then
                Exit Sub
            End If
        Next

        dcNueva = New DataGridViewImageColumn(losValoresSonIconos)
        dcNueva.Name = nombreColumna
        dcNueva.DataPropertyName = nombreColumna
        ' Content is centred on the cell template, so every cell the column creates from it starts
        ' centred.
        dcNueva.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Grows the array by exactly one slot; for example, a length of 2 becomes indices 0 to 2,
        ' and the new column goes into index 2.
        ReDim Preserve dominios(dominios.Length)
        dominios(dominios.Length - 1) = dcNueva
    End Sub

#End Region

#Region "Columnas"

    ''' <summary>
    ''' Shows or hides the named columns by setting Prohibida, which is the opposite of the
    ''' visibility asked for. Nothing happens when no data source is set, no names are given or the
    ''' grid has no columns yet, and unknown names are skipped.
    ''' </summary>
    Public Sub EstablecerVisibilidadColumnas(ByVal visibilidad As Boolean, ByVal ParamArray columnas() As String)
        If Not DataSource Is Nothing AndAlso Not columnas Is Nothing AndAlso columnas.Length <> 0 Then
            If dtGrid.Columns.Count <> 0 Then
                Dim iColumna As IColumna
                For Each columna As String In columnas
                    iColumna = DameColumna(columna)
                    If Not iColumna Is Nothing Then
                        iColumna.Prohibida = Not visibilidad
                    End If
                Next

                ' Grouping only needs rebuilding on hide, because DameAgrupaciones leaves out
                ' prohibited columns. A single rebuild covers every hidden grouping column, so the
                ' method returns after the first match.
                If Not visibilidad Then
                    For Each columna As String In columnas
                        For Each iColAgr As IColumna In DameColumnas()
                            If columna = iColAgr.Nombre AndAlso iColAgr.NivelAgrupacion > 0 Then
                                ActualizaAgrupaciones(False)
                                Exit Sub
                            End If
                        Next
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear search by Nombre that returns the first match, or Nothing when no column has that
    ''' name; the comparison is case-sensitive.
    ''' </summary>
    Public Function DameColumna(ByVal nombreColumna As String) As IColumna
        For Each columna As IColumna In DameColumnas()
            If nombreColumna = columna.Nombre Then
                Return columna
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the field array itself, so changes callers make to its elements change the grid's
    ''' own column state.
    ''' </summary>
    Public Function DameColumnas() As IColumna()
        Return m_columnas
    End Function

#End Region

#Region "Columnas Devueltas"

    ''' <summary>
    ''' Same search as DameColumna, but it matches the visible header text instead of the name.
    ''' </summary>
    Private ReadOnly Property DameColumnaPorCabecera(ByVal cabecera As String) As IColumna
        Get
            For Each columna As IColumna In DameColumnas()
                If cabecera = columna.Cabecera Then
                    Return columna
                End If
            Next

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Dada la posición de columna que se mostrará, devuelve la columna mostrada en esa posición.
    ''' </summary>
    ''' <param name="indiceDisplay">Indice de visualización (DisplayIndex en el DataGridView)</param>
    Friend Function DameColumnaDisplay(ByVal indiceDisplay As Integer) As IColumna
        ' Matches on OrdenVisualizacion, so the result depends on that value being kept in step
        ' with the grid's DisplayIndex. Returns Nothing when no column has that position.
        For Each columna As IColumna In DameColumnas()
            If columna.OrdenVisualizacion = indiceDisplay Then
                Return columna
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Maps each grid column to its descriptor through DataPropertyName. A grid column with no
    ''' matching descriptor gives a Nothing entry, so callers may see Nothing in the array.
    ''' </summary>
    Private Function DameColumnasOrdenadas() As IColumna()
        'En orden de visualización (GetFirstColumn/GetNextColumn no devuelven columnas en Mono)
        Return (From dgvc In dtGrid.Columns.Cast(Of DataGridViewColumn)() Order By dgvc.DisplayIndex Select DameColumna(dgvc.DataPropertyName)).ToArray()
    End Function

    ''' <summary>
    ''' The grid's Visible flag filters the columns before sorting. The search and the drag drop
    ''' rely on this order to move through columns as the user sees them.
    ''' </summary>
    Private Function DameColumnasVisiblesOrdenadas() As IColumna()
        'En orden de visualización, sólo las visibles
        Return (From dgvc In dtGrid.Columns.Cast(Of DataGridViewColumn)() Where dgvc.Visible Order By dgvc.DisplayIndex Select DameColumna(dgvc.DataPropertyName)).ToArray()
    End Function

#End Region

#Region "Filtrado y agrupaciones"

    ''' <summary>
    ''' Devuelve si la fila que se le indica en vista está seleccionada
    ''' </summary>
    ''' <param name="indiceEnVista">Indice que debe estar visible en la vista</param>
    Friend Function EstaSeleccionada(ByVal indiceEnVista As Integer) As Boolean
        ' The index is a position in the current, already filtered rows of the grid, not in the
        ' underlying table.
        Return dtGrid.Rows(indiceEnVista).Selected
    End Function

    ''' <summary>
    ''' Builds the full row filter and assigns it to VistaFiltro; with no bound data source nothing
    ''' changes. For example, a fixed filter A=1, a user filter B=2 and a grouping filter C='x' give
    ''' "(A=1) AND (B=2) AND (C='x')".
    ''' </summary>
    Friend Sub AplicarFiltro(ByVal bActualizarArbolAgrupaciones As Boolean)
        If Not dtGrid.DataSource Is Nothing Then
            Dim sFiltro As String = DameFiltroFijoUsuario()
            Dim sFiltroAgr As String = DameFiltroAgrupaciones()
            If sFiltroAgr <> "" Then
                If sFiltro <> "" Then
                    sFiltro += " AND "
                End If
                sFiltro += "(" & sFiltroAgr & ")"
            End If
            VistaFiltro = sFiltro

            ' Callers reacting to a grouping selection pass False, so the groupings are not
            ' rebuilt while their own control is raising the event.
            If bActualizarArbolAgrupaciones Then
                ActualizaAgrupaciones(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the new user filter and refilters, rebuilding the groupings as well, since their
    ''' choices depend on which rows pass the user filter.
    ''' </summary>
    Friend Sub AplicarFiltroUsuario(ByVal _filtroUsuario As String)
        FiltroUsuario = _filtroUsuario
        AplicarFiltro(True)
    End Sub

    ''' <summary>
    ''' Collects the enabled, non-prohibited grouping columns ordered by NivelAgrupacion. Where two
    ''' columns share a level, the later one is moved up until its level is free. For example, two
    ''' columns at level 1 end up at 1 and 2. This renumbering is written back to the columns.
    ''' </summary>
    Friend Function DameAgrupaciones() As IColumna()
        Dim retorno As New SortedList

        For Each columna As IColumna In DameColumnas()
            If columna.NivelAgrupacion > 0 AndAlso Not columna.Prohibida AndAlso columna.HabilitarVisibilidad Then
                While retorno.ContainsKey(columna.NivelAgrupacion)
                    columna.NivelAgrupacion += 1
                End While
                retorno.Add(columna.NivelAgrupacion, columna)
            End If
        Next

        ' Starts from an empty array so that, with no grouping columns, an empty array is returned
        ' rather than Nothing.
        Dim array(-1) As IColumna
        ' SortedList keeps its keys in ascending order, so the array follows grouping level and
        ' not column order.
        For Each columna As IColumna In retorno.Values
            ReDim Preserve array(array.Length)
            array(array.Length - 1) = columna
        Next

        Return array
    End Function

#End Region

#Region "Gestión de rejilla"

    ''' <summary>
    ''' Returns the largest display position among columns that are both visible and frozen, or -1
    ''' when there is none.
    ''' </summary>
    Private Function IndiceCongelado() As Integer
        Dim maximoOrdenVisualizacion As Integer = -1

        For Each columna As IColumna In DameColumnas()
            If Not columna.Visible OrElse Not columna.Congelada Then
                Continue For
            End If
            If maximoOrdenVisualizacion < columna.OrdenVisualizacion Then
                maximoOrdenVisualizacion = columna.OrdenVisualizacion
            End If
        Next
        Return maximoOrdenVisualizacion
    End Function

    ''' <summary>
    ''' Rebinds the grid and keeps its layout. The configuration is read before AsignarDataSource so
    ''' that it reflects the layout in place before the rebind. On first binding the last saved
    ''' configuration is used instead. With no source or no table name, the grid is only unbound.
    ''' </summary>
    Private Sub CargarDatos()
        If Not Me._dataSource Is Nothing AndAlso _nombreTabla <> "" Then
            Dim configPrevia As XmlDocument

            If Not dtGrid.DataSource Is Nothing Then
                configPrevia = ObtenerConfig()
            Else
                configPrevia = Persistencia.UltimaConfig
            End If

            AsignarDataSource()

            AplicarConfig(configPrevia)
        Else
            If Not dtGrid.DataSource Is Nothing Then
                DesasignarDataSource()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the binding and the grouping tree together, so the tree does not keep groups from
    ''' rows that are gone.
    ''' </summary>
    Private Sub VaciarRejilla()
        DataSource = Nothing
        DataMember = ""
        ArbolAgr.VaciarArbol()
    End Sub

    ''' <summary>
    ''' Applies the start-up look from Propiedades and the shared Util settings.
    ''' </summary>
    Private Sub AplicarEstilosInicio()
        Me.Font = Util.Fuente
        Propiedades.FuenteTextoTitulo = Util.FuenteMayor(2, True)
        Propiedades.ColorLineaRejilla = Util.ColorGrisClaro()

        'Estilos de filas
        dtGrid.RowHeadersDefaultCellStyle.SelectionBackColor = dtGrid.RowHeadersDefaultCellStyle.BackColor
        ' Selection colours for row headers are set equal to their normal colours, so selecting a
        ' row does not highlight its header cell.
        dtGrid.RowHeadersDefaultCellStyle.SelectionForeColor = dtGrid.RowHeadersDefaultCellStyle.ForeColor

        'Estilos de columnas
        dtGrid.AlternatingRowsDefaultCellStyle.BackColor = Propiedades.ColorAlternado
        dtGrid.DefaultCellStyle.BackColor = Propiedades.ColorFondo
        dtGrid.DefaultCellStyle.ForeColor = Propiedades.ColorTexto
        dtGrid.ColumnHeadersDefaultCellStyle.ForeColor = Propiedades.ColorTextoCabecera
        dtGrid.ColumnHeadersDefaultCellStyle.BackColor = Propiedades.ColorFondoCabecera
        dtGrid.ColumnHeadersDefaultCellStyle.Font = Propiedades.FuenteTextoCabecera
        dtGrid.DefaultCellStyle.SelectionBackColor = Propiedades.ColorFondoSeleccion
        dtGrid.CellBorderStyle = Propiedades.EstiloLineaRejilla
        dtGrid.RowHeadersVisible = Propiedades.VisibleCabeceraFilas
        dtGrid.ColumnHeadersVisible = Propiedades.VisibleCabeceraColumnas
        ' Fixed row height in pixels for new rows, set here instead of being taken from
        ' Propiedades.
        dtGrid.RowTemplate.Height = 20
        dtGrid.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dtGrid.ShowCellToolTips = False
        ' Copies the control's own ReadOnly flag onto the inner grid.
        dtGrid.ReadOnly = [ReadOnly]
    End Sub

#End Region

#Region "Barra Agrupaciones"

    ''' <summary>
    ''' Rebuilds the grouping bar: one label and one combo for each grouping column from
    ''' DameAgrupaciones. Each combo lists the distinct values found in the rows that pass the fixed
    ''' and user filters.
    ''' </summary>
    Private Sub ActualizaBarraAgrupaciones()
        ' The handler is detached from each old combo before it is removed, so discarded combos no
        ' longer call back into this control. The loop runs backwards so that RemoveAt does not
        ' shift indices still to be visited.
        For i As Integer = BarraAgrupaciones.Items.Count - 1 To 0 Step -1
            If TypeOf BarraAgrupaciones.Items.Item(i) Is ToolStripComboBox Then
                Dim combo As ToolStripComboBox = DirectCast(BarraAgrupaciones.Items.Item(i), ToolStripComboBox)
                RemoveHandler combo.SelectedIndexChanged, AddressOf ComboSelectedIndexChanged
            End If
            BarraAgrupaciones.Items.RemoveAt(i)
        Next
        BarraAgrupaciones.Items.Clear()

        For Each iColAgr As IColumna In DameAgrupaciones()
            Dim lblAgrupacion As New ToolStripLabel(iColAgr.Cabecera & ":")
            BarraAgrupaciones.Items.Add(lblAgrupacion)

            Dim cmbAgrupacion As New ToolStripComboBox
            cmbAgrupacion.DropDownStyle = ComboBoxStyle.DropDownList
            ' The first entry is built with no row; it is the choice that comes before any value
            ' taken from the data.
            cmbAgrupacion.Items.Add(New clsNodoSelector(Nothing, iColAgr))
            cmbAgrupacion.DropDownHeight *= 2
            cmbAgrupacion.Width = CType((cmbAgrupacion.DropDownWidth * 0.75), Integer)
            ' The handler is attached before the items are added. Setting SelectedItem below
            ' therefore already raises the event and refilters the grid.
            AddHandler cmbAgrupacion.SelectedIndexChanged, AddressOf ComboSelectedIndexChanged
            BarraAgrupaciones.Items.Add(cmbAgrupacion)

            ' Only rows passing the fixed and user filters supply values, so the combos do not
            ' offer values the current filter would hide anyway.
            For Each dr As DataRow In DataSource.Tables(DataMember).Select(DameFiltroFijoUsuario)
                Dim tnAgrup As New clsNodoSelector(dr, iColAgr)

                Dim lbDuplicado As Boolean = False
                ' Duplicates are found by display text, so two rows showing the same text give one
                ' entry.
                For Each nodo As clsNodoSelector In cmbAgrupacion.Items
                    If nodo.ToString = tnAgrup.ToString Then
                        lbDuplicado = True
                    End If
                Next

                If Not lbDuplicado Then
                    If Not cmbAgrupacion.Items.Contains(tnAgrup) Then
                        cmbAgrupacion.Items.Add(tnAgrup)
                        ' Reselects the value last chosen for this column, which
                        ' ComboSelectedIndexChanged stores in ItemSeleccionAgrupacion, so a choice
                        ' survives the rebuild.
                        If tnAgrup.ValorFiltro = iColAgr.ItemSeleccionAgrupacion Then
                            cmbAgrupacion.SelectedItem = tnAgrup
                        End If
                    End If
                End If
            Next
        Next
        If BarraAgrupaciones.Items.Count > 0 Then
            BarraAgrupaciones.Visible = True
            ' Sending the main bar to the back of the z-order changes the docking order of the two
            ' bars while the grouping bar is shown.
            BarraPrincipal.SendToBack()
        Else
            BarraAgrupaciones.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen node's filter value on its column, then refilters without rebuilding the
    ''' bar. The combo raising the event is therefore not removed while its event is still running.
    ''' Errors are shown to the user and not passed on.
    ''' </summary>
    Private Sub ComboSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim nodo As clsNodoSelector = CType(CType(sender, ToolStripComboBox).SelectedItem, clsNodoSelector)
            nodo.Columna.ItemSeleccionAgrupacion = nodo.ValorFiltro
            AplicarFiltro(False)
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

#End Region

#Region "ArbolAgr"

    ''' <summary>
    ''' Joins the fixed filter and the user filter with AND, each in brackets, and returns an empty
    ''' string when both are empty.
    ''' </summary>
    Private Function DameFiltroFijoUsuario() As String
        Dim sFiltro As String = ""

        If Propiedades.FiltroFijo <> "" Then
            sFiltro = "(" & Propiedades.FiltroFijo & ")"
        End If
        If FiltroUsuario <> "" Then
            If sFiltro <> "" Then
                sFiltro += " AND "
            End If
            sFiltro += "(" & FiltroUsuario & ")"
        End If
        Return sFiltro
    End Function

    ''' <summary>
    ''' The tree takes precedence: combo choices are used only when the tree is hidden and the bar
    ''' is shown, and with neither shown there is no grouping filter.
    ''' </summary>
    Private Function DameFiltroAgrupaciones() As String
        If ArbolAgr.Visible Then
            Return ArbolAgr.DameFiltroSeleccionado
        ElseIf BarraAgrupaciones.Visible Then
            Dim sFiltro As String = ""
            For Each item As ToolStripItem In BarraAgrupaciones.Items
                If TypeOf item Is ToolStripComboBox Then
                    Dim comb As ToolStripComboBox = CType(item, ToolStripComboBox)
                    ' A combo with no selection adds nothing to the filter.
                    If comb.SelectedItem Is Nothing Then
                        Continue For
                    End If
                    Dim nodo As clsNodoSelector = CType(comb.SelectedItem, clsNodoSelector)

                    ' Selected values are joined with AND as they stand, without brackets, and
                    ' empty filter values are skipped.
                    If nodo.ValorFiltro <> "" Then
                        If sFiltro <> "" Then
                            sFiltro += " AND "
                        End If
                        sFiltro += nodo.ValorFiltro
                    End If
                End If
            Next
            Return sFiltro
        Else
            Return ""
        End If
    End Function

#End Region

#Region "Rejilla"

    ''' <summary>
    ''' Copies display settings from Propiedades onto every column. A DataColumn with a "Decimales"
    ''' extended property overrides the default number of decimals. The indexer returns Nothing for
    ''' a name the table lacks, which falls back to the default.
    ''' </summary>
    Private Sub AplicarFormato(ByVal tabla As DataTable)
        For Each columna As IColumna In DameColumnas()
            columna.PermitirOrdenacion = Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna)
            Dim dc As DataColumn = tabla.Columns.Item(columna.Nombre)
            If Not dc Is Nothing AndAlso dc.ExtendedProperties.Contains("Decimales") Then
                columna.NumeroDecimales = CInt(dc.ExtendedProperties.Item("Decimales"))
            Else
                columna.NumeroDecimales = Propiedades.NumeroDecimales
            End If
            columna.NumerosPuntuados = Propiedades.NumerosPuntuados
            columna.PermitirOrdenacion = Propiedades.Permisos(Permisos.EnumPermisos.OrdenacionColumna)

            ' The prefix test matches any type name starting with "Date", such as DateTime and
            ' DateTimeOffset, so all of them get the date format.
            If columna.TipoDatos.Name.StartsWith("Date") Then
                columna.Formato = Propiedades.FormatoFechas
            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches from the current cell, forwards or backwards, for the first cell whose shown text
    ''' matches, and moves the current cell there. Nothing happens without search permission, with
    ''' blank text or with no current cell. The search covers every visible column, or only the
    ''' current one when MnBuscarEnTodaLaRejilla is unchecked.
    ''' </summary>
    Private Sub BuscarTextoEnRejilla(ByVal texto As String, ByVal buscarEnReverso As Boolean)
        Dim c As Integer = dtGrid.CurrentCellAddress.X
        Dim f As Integer = dtGrid.CurrentCellAddress.Y
        If Propiedades.Permisos(Permisos.EnumPermisos.Buscar) AndAlso texto.Trim <> "" AndAlso c >= 0 Then
            ' c becomes a display position, since the cells are visited in display order and
            ' compared by OrdenVisualizacion.
            c = dtGrid.Columns(c).DisplayIndex
            texto = texto.Trim.ToUpper

            Dim linicio As Integer
            Dim lfin As Integer
            Dim lbEncontrado As Boolean

            Dim rg As IColumna() = DameColumnasVisiblesOrdenadas()
            ' Backwards, the rows run from f down to 0 and the columns are visited right to left.
            ' Forwards, the rows run from f up to the last row.
            If buscarEnReverso Then
                linicio = 0
                lfin = -1
                System.Array.Reverse(rg)
            Else
                linicio = dtGrid.Rows.Count - 1
                lfin = 1
            End If

            lbEncontrado = False
            For l As Integer = f To linicio Step lfin
                For Each dc As IColumna In rg
                    ' Skips the current cell and the cells before it in the search direction. For
                    ' example, forwards from row 3 with c = 2, only columns after position 2 count
                    ' in row 3, and every column counts from row 4 on.
                    If (Not buscarEnReverso AndAlso (l > f OrElse dc.OrdenVisualizacion > c)) OrElse (buscarEnReverso AndAlso (l < f OrElse dc.OrdenVisualizacion < c)) Then
                        If MnBuscarEnTodaLaRejilla.Checked OrElse (dc.OrdenVisualizacion = c) Then
                            Dim celda As DataGridViewCell = dtGrid.Rows(l).Cells.Item(dc.Nombre)
                            If CompararTextoBuscar(celda.FormattedValue.ToString.ToUpper, texto) Then
                                lbEncontrado = True
                                dtGrid.CurrentRow.Selected = False
                                dtGrid.CurrentCell = celda
                                Exit For
                            End If
                        End If
                    End If
                Next
                If lbEncontrado Then
                    Exit For
                End If
            Next

            ' With no match the user is told the search reached the first or the last row, and the
            ' current cell moves to row 0. That is the first visible column when searching the
            ' whole grid, otherwise the same column.
            If Not lbEncontrado Then
                If buscarEnReverso Then
                    Mensaje.MostrarInformacion(My.Resources.InfoBuscarRejillaPrimera, btnBuscar.Text, Me.ParentForm)
                Else
                    Mensaje.MostrarInformacion(My.Resources.InfoBuscarRejillaFinal, btnBuscar.Text, Me.ParentForm)
                End If
                If dtGrid.Rows.Count > 0 AndAlso dtGrid.Columns.Count > 0 Then
                    dtGrid.CurrentRow.Selected = False
                    If MnBuscarEnTodaLaRejilla.Checked Then
                        dtGrid.CurrentCell = dtGrid.Rows(0).Cells.Item(DameColumnasVisiblesOrdenadas()(0).Nombre)
                    Else
                        dtGrid.CurrentCell = dtGrid.Rows(0).Cells.Item(dtGrid.CurrentCell.ColumnIndex)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both strings arrive already upper-cased by the callers. The first checked match mode that
    ''' succeeds returns True; with no mode checked nothing matches.
    ''' </summary>
    Private Function CompararTextoBuscar(ByVal valorCelda As String, ByVal textoAComparar As String) As Boolean
        If MnSeaExactamente.Checked AndAlso valorCelda = textoAComparar Then
            Return True
        ElseIf MnContenga.Checked AndAlso valorCelda.IndexOf(textoAComparar) >= 0 Then
            Return True
        ElseIf MnEmpieceCon.Checked AndAlso valorCelda.StartsWith(textoAComparar) Then
            Return True
        ElseIf MnAcabeCon.Checked AndAlso valorCelda.EndsWith(textoAComparar) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Type-ahead search in the current column for the first cell whose shown text starts with
    ''' cadena, ignoring case. The search runs from the current row to the last row, then wraps from
    ''' row 0. For example, at row 5 of 10 rows it checks rows 5 to 9, then 0 to 5.
    ''' </summary>
    Private Sub BuscarCaracteresEnRejilla(ByVal cadena As String)
        Dim c As Integer = dtGrid.CurrentCellAddress.X
        If Propiedades.Permisos(Permisos.EnumPermisos.Buscar) AndAlso cadena.Trim <> "" AndAlso c >= 0 Then
            Dim numFilaActual As Integer = dtGrid.CurrentCellAddress.Y
            Dim numFilas As Integer = NumeroFilasEnVista - 1
            Dim lbEncontrado As Boolean = False
            For i As Integer = numFilaActual To numFilas
                Dim celda As DataGridViewCell = dtGrid.Rows(i).Cells.Item(c)
                If celda.FormattedValue.ToString.ToUpper.StartsWith(cadena.ToUpper) Then
                    lbEncontrado = True
                    ' A match on the current row ends the search without moving, so typing more
                    ' characters that still match keeps the selection where it is.
                    If dtGrid.CurrentRow.Index = i Then
                        Exit Sub
                    End If
                    dtGrid.CurrentRow.Selected = False
                    dtGrid.CurrentCell = celda
                    Exit For
                End If
            Next

            If Not lbEncontrado Then
                For i As Integer = 0 To numFilaActual
                    Dim celda As DataGridViewCell = dtGrid.Rows(i).Cells.Item(c)
                    If celda.FormattedValue.ToString.ToUpper.StartsWith(cadena.ToUpper) Then
                        lbEncontrado = True
                        If dtGrid.CurrentRow.Index = i Then
                            Exit Sub
                        End If
                        dtGrid.CurrentRow.Selected = False
                        dtGrid.CurrentCell = celda
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

#End Region

#Region "Metodos Eventos restantes"

    ''' <summary>
    ''' The tree asks for a refresh, and the groupings are rebuilt without refiltering first.
    ''' </summary>
    Private Sub ArbolAgr_ActualizaArbol(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArbolAgr.ActualizaArbol
        ActualizaAgrupaciones(False)
    End Sub

    ''' <summary>
    ''' A new tree selection changes the grouping filter, so the grid is refiltered before listeners
    ''' are told.
    ''' </summary>
    Private Sub ArbolAgr_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles ArbolAgr.AfterSelect
        AplicarFiltro(False)
        RaiseEvent NodoArbolChanged(Me, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' Keeps the tree at least 5 pixels narrower than the control, so some of the grid stays
    ''' reachable.
    ''' </summary>
    Private Sub ArbolAgr_SizeChanged(sender As Object, e As System.EventArgs) Handles ArbolAgr.SizeChanged
        Try
            If Me.Width > 5 AndAlso ArbolAgr.Width >= Me.Width Then
                ArbolAgr.Width = Me.Width - 5
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The splitter is shown only with the tree. Bringing the splitter and then the grid to the
    ''' front sets the z-order used when their docked layout is worked out.
    ''' </summary>
    Private Sub ArbolAgr_VisibleChanged(sender As Object, e As System.EventArgs) Handles ArbolAgr.VisibleChanged
        If ArbolAgr.Visible Then
            Splittr.Visible = True
            Splittr.BringToFront()
            dtGrid.BringToFront()
        Else
            Splittr.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the splitter resets the tree width to the default stored in the resources.
    ''' </summary>
    Private Sub Splittr_DoubleClick(sender As Object, e As System.EventArgs) Handles Splittr.DoubleClick
        Propiedades.AnchoArbol = CInt(My.Resources.AnchoDeArbolGenerico)
    End Sub

    ''' <summary>
    ''' Values that begin like an RTF document are turned into plain text through a hidden
    ''' RichTextBox before FormateandoCelda is raised, so its handlers see plain text.
    ''' </summary>
    Private Sub dtGrid_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtGrid.CellFormatting
        If Not e.Value Is Nothing AndAlso e.Value.ToString.StartsWith("{\rtf1\ansi\") Then
            txtRichTextboxAux.Rtf = e.Value.ToString
            e.Value = txtRichTextboxAux.Text
        End If

        RaiseEvent FormateandoCelda(Me, e)
    End Sub


    '*******************************************************************************
    'E*
    'Evento: dtGrid_MouseDown
    'Cuándo se lanza: cuando el usuario pulsa un botón de ratón sobre el datagrid.
    '*******************************************************************************
    Private Sub dtGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dtGrid.MouseDown
        Try
            If e.Button = MouseButtons.Right Then
                ' A right click only swaps in the main context menu, which the grid then shows on
                ' its own.
                dtGrid.ContextMenuStrip = ObtenerMenuContextualPrincipal()
                Exit Sub
            End If

            Dim hti As DataGridView.HitTestInfo = dtGrid.HitTest(e.X, e.Y)

            ' Esta rutina se ejecuta cuando el botón izquierdo del ratón está pulsado
            If e.Button = MouseButtons.Left AndAlso Propiedades.PermitirMoverColumna AndAlso m_draggedColumn Is Nothing Then
                ' ¿Ha hecho click sobre la cabecera de una columna?
                If (hti.Type = DataGridViewHitTestType.ColumnHeader) Then
                    ' A header drag starts only when moving columns is allowed and no drag is
                    ' already in progress.
                    ColumnManager(hti, e)
                End If
            End If

        Catch ex As Exception
            Mensaje.MostrarError(ex, Nothing)
        End Try
    End Sub

    '*******************************************************************************
    'E*
    'Evento: dtGrid_MouseMove
    'Cuándo se lanza: cuando el usuario mueve el ratón en la rejilla
    '*******************************************************************************
    Private Sub dtGrid_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dtGrid.MouseMove
        Try
            ' Gets Hit test infos of the current mouse position
            Dim hti As DataGridView.HitTestInfo = dtGrid.HitTest(e.X, e.Y)

            ' This runs only during an active left-button drag that ColumnManager has set up in
            ' m_draggedColumn.
            If (e.Button = MouseButtons.Left) AndAlso Propiedades.PermitirMoverColumna AndAlso Not m_draggedColumn Is Nothing AndAlso dtGrid.Columns.Count > 0 Then

                If dtGrid.Cursor <> Cursors.Hand Then dtGrid.Cursor = Cursors.Hand

                ' A move that ends on the drag's starting point is ignored.
                If e.X = m_draggedColumn.InitialRegion.X + m_draggedColumn.CurrentLocation.X AndAlso e.Y = m_draggedColumn.InitialRegion.Y + m_draggedColumn.CurrentLocation.Y Then Exit Sub
                ' Set the ending location of the drag operation
                Dim finalXPos As Integer = e.X - m_draggedColumn.CurrentLocation.X

                ' Create the insertion highlight rectangle to give feedback to the user as the where the column will be inserted on the drop.
                Dim currentDestinationPosition As Integer = hti.ColumnX

                'Durante el OnDrag, si el raton esta sobre una columna que no puede ser ordenada, se devuelve Index = -1
                Dim anchoColumna As Integer = 0
                If hti.ColumnIndex >= 0 Then
                    anchoColumna = dtGrid.Columns(hti.ColumnIndex).Width
                End If

                ' The previous highlight rectangle is invalidated before the new one is built, so
                ' its outline is repainted away.
                If Not m_mouseOverColumnRect.Equals(Rectangle.Empty) Then 'El rectangulo blanco se pinta en negro.
                    dtGrid.Invalidate(m_mouseOverColumnRect, False)
                End If
                m_mouseOverColumnRect = New Rectangle( _
                currentDestinationPosition, _
                m_draggedColumn.InitialRegion.Y, _
                anchoColumna, _
                m_draggedColumn.InitialRegion.Height)

                '1 pixel de borde.
                dtGrid.Invalidate(m_mouseOverColumnRect, False)

                ' Set up the region to be repainted
                Dim startingXPos As Integer = m_draggedColumn.CurrentRegion.X
                Dim topLeft As Point = Point.Empty
                If startingXPos < finalXPos Then
                    topLeft = New Point((startingXPos - 5), m_draggedColumn.InitialRegion.Y)
                Else
                    topLeft = New Point((finalXPos - 5), m_draggedColumn.InitialRegion.Y)

                End If
                ' The repainted area spans the distance moved plus the column width, so both the
                ' old and the new drag image are redrawn.
                Dim tamano As New Size((Math.Abs((finalXPos - startingXPos)) + (m_draggedColumn.InitialRegion.Width + (topLeft.X * 2))), m_draggedColumn.InitialRegion.Height)

                dtGrid.Invalidate(New Rectangle(topLeft, tamano))

                ' Set the current dragged column's current region to it's new location
                m_draggedColumn.CurrentRegion = New Rectangle( _
                finalXPos, _
                m_draggedColumn.InitialRegion.Y, _
                m_draggedColumn.InitialRegion.Width, _
                m_draggedColumn.InitialRegion.Height)

                ' Determine if the datagridview is scrolling right or left and scroll the dtGrid as necessary.
                If (HorizontalScrollBar.Visible) Then
                    ' Within 30 pixels of either edge the grid scrolls 30 pixels in that
                    ' direction, so columns off screen can be reached as drop targets.
                    If (e.X > (Me.Width - 30)) Then
                        ' Scrolling to the right seems to be the easiest way to get the dtGrid to focus on the next
                        ' column over so that the next column over becomes visible so that items may be dropped into it.
                        MoveHorizScrollBar(30)

                    ElseIf (e.X < 30) Then

                        ' Scrolling to the left seems to be the easiest way to get the dtGrid to focus on the next
                        ' column over so that the next column over becomes visible so that items may be dropped into it.
                        MoveHorizScrollBar(-30)

                    End If
                End If
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Nothing)
        End Try
    End Sub

    '*******************************************************************************
    'E*
    'Evento: dtGrid_MouseUp
    'Cuándo se lanza: cuando el usuario suelta un botón del ratón sobre el 
    'datagrid.
    '*******************************************************************************
    Private Sub dtGrid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dtGrid.MouseUp
        Try
            ' Se ejecuta si se ha soltado el botón izquierdo de un ratón sobre el grid y
            ' tenemos alguna columna con el botón izquierdo apretado (m_draggedColumn != null)
            If e.Button = MouseButtons.Left AndAlso Propiedades.PermitirMoverColumna AndAlso Not m_draggedColumn Is Nothing AndAlso dtGrid.Columns.Count > 0 Then
                ' Hit-testing at y = 1, in the header row, means only the horizontal position
                ' decides the target column. Over the vertical scrollbar, x is moved left by the
                ' scrollbar's width.
                Dim hti As DataGridView.HitTestInfo = dtGrid.HitTest(e.X, 1)
                If hti.Type = DataGridViewHitTestType.VerticalScrollBar Then hti = dtGrid.HitTest(e.X - VerticalScrollBar.Width, 1)

                'Move the column here.
                'XP - No se ha soltado en una columna válida.
                If hti.Type = DataGridViewHitTestType.None Then
                    ' Dropped outside any column: left of the grid moves the column to the first
                    ' display position, otherwise to the last visible one.
                    If e.X < 0 Then
                        MoverColumnas(m_draggedColumn.Index, DameColumnaDisplay(0))
                    Else
                        Dim arrCol As IColumna() = DameColumnasVisiblesOrdenadas()
                        MoverColumnas(m_draggedColumn.Index, arrCol(arrCol.Length - 1))
                    End If
                    'XP - Se ha soltado en una columna válida.
                ElseIf hti.ColumnIndex >= 0 Then
                    If (hti.ColumnIndex <> m_draggedColumn.Index) Then
                        MoverColumnas(m_draggedColumn.Index, DameColumnas()(hti.ColumnIndex))
                    End If
                    'XP - Se ha soltado en área no válida para soltar columna (a quizás por algún scrolling).
                ElseIf hti.ColumnIndex < 0 Then
                    ' A drop on a non-column area inside the grid goes to the first column
                    ' currently scrolled into view.
                    MoverColumnas(m_draggedColumn.Index, DameColumnas()(dtGrid.FirstDisplayedScrollingColumnIndex))
                End If

                dtGrid.Invalidate()

                'Clear the fact that a column has been dragged.
                m_draggedColumn = Nothing
                m_mouseOverColumnRect = Rectangle.Empty
            End If

            If dtGrid.Cursor = Cursors.Hand Then dtGrid.Cursor = Cursors.Default

        Catch ex As Exception
            Mensaje.MostrarError(ex, Nothing)
        End Try
    End Sub

#End Region

End Class
End Namespace
