' A dialog for editing a grid's column settings: header, description, visibility, width, freezing
' and order. It works on a typed dataset table bound to a DataGridView through the dsViewColumnas
' view. CargarDatos must run first, because it fills the table and stores the columns and
' permissions that every later step reads. The user edits rows and reorders them with the up/down
' buttons or by drag and drop. On accept, the two validations run and then AplicarCambios writes
' the rows back onto the same IColumna objects, so cancelling leaves those objects untouched.
Option Explicit On 

Imports System
Imports System.Data

Imports Galvelor.GARRATRA.Controles.GestorMensajes

Namespace Rejilla
Partial Friend NotInheritable Class frmPersonalizarColumnas
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

#Region " Declaraciones de Variables "

    ' Conjunto de columnas a personalizar.
    Private mColumnas As IColumna()

    ' Permisos del usuario actual
    Private mPermisos As Permisos

#End Region

#Region " Constructores "

    Friend Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Starting false means a mouse move before any press on a row header never starts a drag.
        mArrastrarFila = False
        Me.Icon = My.Resources.FuncColumnas
    End Sub


#End Region

#Region " Métodos "
    ''' <summary>
    ''' Adds one row per non-prohibited column that either allows its visibility to be toggled or
    ''' may be renamed by the user. Columns left out get no row, so AplicarCambios leaves them
    ''' unchanged. Problems are collected in eventLog and shown together in one message after
    ''' loading.
    ''' </summary>
    Friend Sub CargarDatos(ByVal columnas As IColumna(), ByVal permisos As Permisos)
        Dim eventLog As String = ""
        Dim row As DSTColumnas.COLUMNASRow
        mColumnas = columnas
        mPermisos = permisos

        For Each col As IColumna In columnas
            If Not col.Prohibida Then
                If col.HabilitarVisibilidad OrElse mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas) Then
                    row = dsColumnas.COLUMNAS.NewCOLUMNASRow
                    ' FindByIdentificador means Identificador is the table key, so a second column
                    ' with the same name is reported and skipped instead of being added.
                    If dsColumnas.COLUMNAS.FindByIdentificador(col.Nombre) Is Nothing Then
                        row.Identificador = col.Nombre
                    Else
                        eventLog &= String.Format(My.Resources.ErrorPersColsIdentRepetido, col.Nombre) & ControlChars.NewLine
                        Continue For
                    End If
                    ' Apostrophes are doubled for the filter expression, so a header such as
                    ' d'ordre is written as 'd''ordre'.
                    If dsColumnas.COLUMNAS.Select(dsColumnas.COLUMNAS.CabeceraColumn.ColumnName & " = '" & Replace(col.Cabecera, "'", "''") & "'").Length = 0 Then
                        row.Cabecera = col.Cabecera
                    Else
                        eventLog &= String.Format(My.Resources.ErrorPersColsNombreRepetido, col.Nombre, col.Cabecera) & ControlChars.NewLine
                        ' The duplicate header is kept but blanked, so ValidarNombres rejects it
                        ' on accept until the user types a new one.
                        row.Cabecera = ""
                    End If
                    row.Descripcion = col.Descripcion
                    row.HabilitarVisible = col.HabilitarVisibilidad
                    row.Visible = col.Visible
                    row.Ancho = col.Ancho
                    row.Congelada = col.Congelada
                    row.Orden = col.OrdenVisualizacion
                    dsColumnas.COLUMNAS.AddCOLUMNASRow(row)
                End If
            End If
        Next
        AplicarPermisos()
        If eventLog <> "" Then
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(eventLog, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Only rows whose header still equals the identifier get Util.NormalizarCabecera; headers the
    ''' user has already changed are left as they are.
    ''' </summary>
    Private Sub NormalizarCabeceras()
        For Each row As DSTColumnas.COLUMNASRow In dsColumnas.COLUMNAS
            If row.Identificador = row.Cabecera Then
                row.Cabecera = Util.NormalizarCabecera(row.Identificador)
            End If
        Next
    End Sub

    ' Pasa los resultados de la consulta al conjunto definitivo de columnas
    Private Sub AplicarCambios()
        ' Two passes. The first copies each row onto its column, each field gated by its
        ' permission except Congelada, which is always copied. The second sets OrdenVisualizacion
        ' from the row's position in the view.
        Dim rows() As DSTColumnas.COLUMNASRow

        For Each col As IColumna In mColumnas
            If Not col.Prohibida Then
                rows = dsColumnas.COLUMNAS.Select(dsColumnas.COLUMNAS.IdentificadorColumn.ColumnName & " = '" & Replace(col.Nombre, "'", "''") & "'")
                ' Identifiers are unique in the table, so the only other possible count is 0, for
                ' a column excluded at load.
                If rows.Length = 1 Then
                    If mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas) Then
                        col.Cabecera = rows(0).Cabecera
                        If Not rows(0).IsDescripcionNull Then
                            col.Descripcion = rows(0).Descripcion
                        Else
                            col.Descripcion = ""
                        End If
                        col.HabilitarVisibilidad = rows(0).HabilitarVisible
                        If Not col.HabilitarVisibilidad Then
                            rows(0).Visible = False
                        End If
                    End If
                    If mPermisos(Permisos.EnumPermisos.VisibilidadColumnas) Then col.Visible = rows(0).Visible
                    If mPermisos(Permisos.EnumPermisos.AnchoColumnas) Then col.Ancho = rows(0).Ancho
                    col.Congelada = rows(0).Congelada
                End If
            End If
        Next

        ' Position i follows the view's current sort on Orden, so the first row shown gets
        ' OrdenVisualizacion 0, the next 1, and so on.
        For i As Integer = 0 To dsViewColumnas.Count - 1
            For Each col As IColumna In mColumnas
                If col.Nombre = DirectCast(dsViewColumnas(i).Row, DSTColumnas.COLUMNASRow).Identificador Then
                    col.OrdenVisualizacion = i
                    Exit For
                End If
            Next
        Next
    End Sub

    ' Deshabilita los controles necesarios en función del permiso
    Private Sub AplicarPermisos()
        ' The identifier is never editable. Without the renaming permission it is also hidden,
        ' together with the HabilitarVisible check column.
        IdentificadorDataGridViewTextBoxColumn.ReadOnly = True
        AnchoDataGridViewTextBoxColumn.ReadOnly = Not mPermisos(Permisos.EnumPermisos.AnchoColumnas)
        CabeceraDataGridViewTextBoxColumn.ReadOnly = Not mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas)
        DescripcionDataGridViewTextBoxColumn.ReadOnly = Not mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas)

        If Not mPermisos(Permisos.EnumPermisos.VisibilidadColumnas) Then VisibleDataGridViewCheckBoxColumn.Visible = False
        If Not mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas) Then
            HabilitarVisibleDataGridViewCheckBoxColumn.Visible = False
            IdentificadorDataGridViewTextBoxColumn.Visible = False
        End If
        If Not mPermisos(Permisos.EnumPermisos.CongelarColumnas) Then Congelada.Visible = False
        ' AllowDrop also acts as the flag the mouse and drag handlers check, so without the
        ' ordering permission no drag can start.
        Grid.AllowDrop = mPermisos(Permisos.EnumPermisos.OrdenacionColumna)
        cmdSubirOrden.Visible = mPermisos(Permisos.EnumPermisos.OrdenacionColumna)
        cmdBajarOrden.Visible = mPermisos(Permisos.EnumPermisos.OrdenacionColumna)
        btnNormalizar.Visible = mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas)
    End Sub

    ''' <summary>
    ''' Sorting by Cabecera puts equal headers next to each other, so comparing each header with the
    ''' previous one in upper case catches duplicates such as Total followed by TOTAL. The first row
    ''' cannot match the initial "" because a blank header throws first. An exception stops
    ''' cmdAceptar_Click before AplicarCambios and Close.
    ''' </summary>
    Private Sub ValidarNombres()
        Dim ultimoNombreVacio As String = ""
        For Each row As DSTColumnas.COLUMNASRow In dsColumnas.COLUMNAS.Select("", dsColumnas.COLUMNAS.CabeceraColumn.ColumnName)
            If row.Cabecera.Trim = "" Then
                Throw New ApplicationException(String.Format(My.Resources.ErrorPersColsCabeceraVacia, row.Identificador))
            End If
            If ultimoNombreVacio.ToUpper = row.Cabecera.ToUpper Then
                Throw New ApplicationException(String.Format(My.Resources.ErrorPersColsNombreRepetido, row.Identificador, row.Cabecera))
            End If
            If row.Ancho < 3 Then
                Throw New ApplicationException(String.Format(My.Resources.ErrorPersColsAnchoPequeno, row.Identificador))
            End If
            ultimoNombreVacio = row.Cabecera
        Next
    End Sub

    ''' <summary>
    ''' Frozen columns must form a leading block in Orden. Once a non-frozen row is seen, any later
    ''' frozen row throws. For example, orders 0 frozen, 1 not frozen, 2 frozen throws at 2.
    ''' </summary>
    Private Sub ValidarCongeladas()
        Dim decongeladas As Boolean = True
        For Each row As DSTColumnas.COLUMNASRow In dsColumnas.COLUMNAS.Select("", dsColumnas.COLUMNAS.OrdenColumn.ColumnName)
            If row.Congelada Then
                If Not decongeladas Then Throw New ApplicationException(My.Resources.ErrorPersColsCongelada)
            Else
                If decongeladas Then decongeladas = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resets rows only where the matching permission is held. Orden restarts at 0 and follows the
    ''' table's load sequence, and freezing is always cleared.
    ''' </summary>
    Private Sub Reestablecer()
        Dim orden As Integer = 0
        For Each row As DSTColumnas.COLUMNASRow In dsColumnas.COLUMNAS
            If mPermisos(Permisos.EnumPermisos.ModificarNombreColumnas) Then
                row.Cabecera = row.Identificador
                row.Descripcion = ""
                row.HabilitarVisible = True
            End If
            If mPermisos(Permisos.EnumPermisos.VisibilidadColumnas) Then row.Visible = True
            ' The generic width is a resource string converted to Long.
            If mPermisos(Permisos.EnumPermisos.AnchoColumnas) Then row.Ancho = CLng(My.Resources.AnchoDeColumnaGenerico)
            If mPermisos(Permisos.EnumPermisos.OrdenacionColumna) Then row.Orden = orden
            row.Congelada = False
            orden += 1
        Next
    End Sub

    ''' <summary>
    ''' Moves the row at view index indiceAntiguo to indiceHit by shifting the Orden values in
    ''' between. For example, moving order 1 to order 3 among 0..4 turns 2 and 3 into 1 and 2 and
    ''' gives the moved row 3.
    ''' </summary>
    Private Sub CambiarOrden(ByVal indiceAntiguo As Integer, ByVal indiceHit As Integer)
        Dim ordenOriginal As Integer
        Dim ordenDestino As Integer
        Dim columnaActualVisible As Integer
        Dim orden As Integer

        'Atributos para dejar la rejilla como la dejó el usuario
        columnaActualVisible = Grid.FirstDisplayedScrollingRowIndex
        ' Despite its name, orden holds the current cell's column index, which is used to put the
        ' cursor back on the same column.
        orden = Grid.CurrentCell.ColumnIndex

        ordenOriginal = CInt(dsViewColumnas(indiceAntiguo)(dsColumnas.COLUMNAS.OrdenColumn.ColumnName))
        ordenDestino = CInt(dsViewColumnas(indiceHit)(dsColumnas.COLUMNAS.OrdenColumn.ColumnName))

        Grid.Rows(indiceAntiguo).Selected = False

        ' The sort is cleared while Orden is edited so the rows keep their positions during the
        ' enumeration. It is restored afterwards so the grid shows the new order.
        dsViewColumnas.Sort = ""
        If ordenOriginal < ordenDestino Then
            For Each vista As DataRowView In dsViewColumnas
                Dim row As DSTColumnas.COLUMNASRow = DirectCast(vista.Row, DSTColumnas.COLUMNASRow)
                If row.Orden > ordenOriginal AndAlso row.Orden <= ordenDestino Then
                    row.Orden -= 1
                ElseIf row.Orden = ordenOriginal Then
                    row.Orden = ordenDestino
                End If
            Next
        ElseIf ordenOriginal > ordenDestino Then
            For Each vista As DataRowView In dsViewColumnas
                Dim row As DSTColumnas.COLUMNASRow = DirectCast(vista.Row, DSTColumnas.COLUMNASRow)
                If row.Orden >= ordenDestino AndAlso row.Orden < ordenOriginal Then
                    row.Orden += 1
                ElseIf row.Orden = ordenOriginal Then
                    row.Orden = ordenDestino
                End If
            Next
        End If
        dsViewColumnas.Sort = dsColumnas.COLUMNAS.OrdenColumn.ColumnName

        ' The moved row is now at indiceHit, so the selection follows it and the scroll position
        ' is put back.
        Grid.CurrentCell = Grid.Rows(indiceHit).Cells(orden)
        Grid.Rows(indiceHit).Selected = True
        Grid.FirstDisplayedScrollingRowIndex = columnaActualVisible
    End Sub

#End Region

#Region " Manejadores de eventos "

    ''' <summary>
    ''' If either validation throws, AplicarCambios is skipped and the dialog stays open.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ValidarNombres()
        ValidarCongeladas()
        AplicarCambios()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdRestablecer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestablecer.Click
        ' The question defaults to No, so accepting it by mistake does not wipe the settings.
        If Mensaje.MostrarPregunta(My.Resources.PregPersColsRestablecer, Me.Text, Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si Then
            Reestablecer()
        End If
    End Sub

    Private Sub cmdSubirOrden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubirOrden.Click
        ' Needs a selected row that is not already first. cmdBajarOrden applies the same check
        ' against the last row.
        If Grid.CurrentRow.Index > 0 AndAlso Grid.CurrentRow.Selected Then
            CambiarOrden(Grid.CurrentRow.Index, Grid.CurrentRow.Index - 1)
        End If
    End Sub

    Private Sub cmdBajarOrden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBajarOrden.Click
        If Grid.CurrentRow.Index < dsViewColumnas.Count - 1 AndAlso Grid.CurrentRow.Selected Then
            CambiarOrden(Grid.CurrentRow.Index, Grid.CurrentRow.Index + 1)
        End If
    End Sub

    Private Sub btnNormalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNormalizar.Click
        NormalizarCabeceras()
    End Sub

    ''' <summary>
    ''' Keeps the form's top-left corner on the primary screen. Negative coordinates are clamped to
    ''' 0, and coordinates past the screen's width or height jump back to 0.
    ''' </summary>
    Private Sub frmNombreColumnas_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0
        If Me.Top > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then Me.Top = 0
        If Me.Left > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then Me.Left = 0
    End Sub

    Private Sub Grid_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Grid.DataError
        ' Bad input in a cell, such as a non-numeric width, is shown as a message instead of being
        ' thrown.
        e.ThrowException = False
        Mensaje.MostrarExclamacion(e.Exception.Message, Me)
    End Sub


#Region " Manejadores Drag&Drop "
    Private mArrastrarFila As Boolean

    ''' <summary>
    ''' A drag is only armed by a left-button press on a row header while reordering is allowed.
    ''' </summary>
    Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseDown
        Try
            If Grid.AllowDrop AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso _
               Grid.HitTest(e.X, e.Y).Type = Windows.Forms.DataGridViewHitTestType.RowHeader Then
                mArrastrarFila = True
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub Grid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseMove
        Try
            If mArrastrarFila AndAlso Grid.AllowDrop AndAlso Grid.CurrentRow.Index >= 0 AndAlso Grid.CurrentRow.Index < Me.dsViewColumnas.Count Then
                ' The current row's index travels as the drag data. The Finally below clears the
                ' flag, so each press starts at most one drag.
                Grid.DoDragDrop(New DataObject(Grid.CurrentRow.Index), Windows.Forms.DragDropEffects.Move)

            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            mArrastrarFila = False
        End Try
    End Sub

    Private Sub dtGrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid.DragEnter
        Try
            If Grid.AllowDrop Then
                ' Any drag whose data is present in its first format is accepted as a move.
                If e.Data.GetDataPresent(e.Data.GetFormats()(0)) Then
                    e.Effect = Windows.Forms.DragDropEffects.Move
                Else
                    e.Effect = Windows.Forms.DragDropEffects.None
                End If
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub dtGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid.DragDrop
        Dim cursorAnterior As System.Windows.Forms.Cursor = Me.Cursor
        Dim hitArea As Windows.Forms.DataGridView.HitTestInfo
        Dim clientPoint As Point
        Dim indiceAntiguo As Integer
        Try
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            ' Drop coordinates arrive in screen space and must be converted before hit-testing the
            ' grid.
            clientPoint = Grid.PointToClient(New Point(e.X, e.Y))
            hitArea = Grid.HitTest(clientPoint.X, clientPoint.Y)
            If hitArea.Type = Windows.Forms.DataGridViewHitTestType.Cell OrElse hitArea.Type = Windows.Forms.DataGridViewHitTestType.RowHeader Then
                ' The index set in Grid_MouseMove is read back as Integer. Dropping onto the same
                ' row changes nothing.
                indiceAntiguo = CInt(e.Data.GetData(GetType(Integer)))
                If hitArea.RowIndex <> indiceAntiguo Then
                    CambiarOrden(indiceAntiguo, hitArea.RowIndex)
                End If
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = cursorAnterior
        End Try
    End Sub

#End Region


#End Region

End Class
End Namespace
