' Lets the user choose which grid columns to group by, in what order, and whether each sorts
' descending. Available columns sit in listTabla and chosen ones in listGrupo, where a ticked box
' means descending. LlenarColumnasAgrupaciones has to run first: it fills both lists and keeps the
' full column array that cmdAceptar_Click later rewrites. Columns move between the lists by
' button, by double-click or by drag and drop. On accept, each column's NivelAgrupacion and
' OrdenDescAgrupacion are written from listGrupo's row order and check states.
Namespace Rejilla.Agrupaciones
Partial Friend NotInheritable Class frmAgrupaciones
    Inherits Formulario.Formulario

#Region " BUGZILLA 5287 "

    ''' <summary>
    ''' Client point where a mouse press landed on a list row, and Point.Empty when no drag is
    ''' pending. List_MouseMove starts a drag only while this is set, and ItemCheck clears it so
    ''' that ticking a box does not also start a drag.
    ''' </summary>
    Private pointDragDrop As Point

    ''' <remarks />
    Friend Sub New()

        ' Llamada requerida por el Diseñador de Windows Forms
        InitializeComponent()

        pointDragDrop = Point.Empty

        Me.Icon = My.Resources.FuncAgrupacion

    End Sub

    'Se incluye la clase necesaria para generar el objeto que almacena los
    'datos del drag and drop
    Friend NotInheritable Class DragDropItem

#Region " Constructores "

        ''' <summary>
        ''' Data format name shared by DoDragDrop, DragEnter and DragDrop, so payloads under any
        ''' other format are refused.
        ''' </summary>
        Friend Shared Function Nombre() As String
            Return "DragDropItem"
        End Function

        ''' <remarks />
        Friend Sub New(ByVal _sender As Object, ByVal _item As IColumna)

            ' The sender is the list the drag began in; List_DragDrop compares it by reference
            ' with the drop target to tell a drop back onto the same list.
            mSender = _sender
            mItem = _item

        End Sub

#End Region

#Region " Propiedades "

        Private mSender As Object
        Private mItem As IColumna

        ''' <remarks />
        Friend ReadOnly Property Item() As IColumna
            Get
                Return mItem
            End Get
        End Property

        ''' <remarks />
        Friend ReadOnly Property Sender() As Object
            Get
                Return mSender
            End Get
        End Property

#End Region

    End Class

#End Region

#Region " Propiedades "

    ''' <remarks />
    Friend ReadOnly Property ChkExpandirArbol() As Boolean
        Get
            Return Me.ChkExpandir.Checked = CheckState.Checked
        End Get
    End Property

    ''' <remarks />
    Friend Property TipoAgrupacion() As Rejilla.TipoAgrupacion
        Get
            If Me.txtVerArbol.Checked = True Then
                Return Rejilla.TipoAgrupacion.PorArbol
            Else
                Return Rejilla.TipoAgrupacion.PorSelectores
            End If
        End Get
        Set(ByVal Value As Rejilla.TipoAgrupacion)
            ' Any value other than PorArbol selects the selectors option.
            If Value = Rejilla.TipoAgrupacion.PorArbol Then
                Me.txtVerArbol.Checked = True
            Else
                Me.txtVerSelectores.Checked = True
            End If
        End Set
    End Property

#End Region

#Region "Carga del Form"

    Private mColumnas As IColumna()

    Friend Sub LlenarColumnasAgrupaciones(ByVal columnas As IColumna(), ByVal agrupaciones As IColumna())

        If Not (columnas Is Nothing) Then

            mColumnas = columnas

            For Each columna As IColumna In columnas
                ' Columns that are Prohibida or have HabilitarVisibilidad off never appear in
                ' either list, yet they stay in mColumnas and are still reset on accept.
                If Not columna.Prohibida AndAlso columna.HabilitarVisibilidad Then
                    Me.listTabla.Items.Add(columna)
                End If
            Next

            'Para que si se ha agrupado todo desde el codigo se pase la columna a agrupar
            If Not agrupaciones Is Nothing Then
                For Each agrupacion As IColumna In agrupaciones

                    If Not agrupacion.Prohibida AndAlso agrupacion.HabilitarVisibilidad Then

                        For Each columna As IColumna In Me.listTabla.Items
                            ' Matching is by Nombre, so a grouping with no listed counterpart is
                            ' ignored. Groupings land in listGrupo in the order of the
                            ' agrupaciones array, ticked when their OrdenDescAgrupacion is set.
                            If columna.Nombre = agrupacion.Nombre Then

                                Me.listGrupo.Items.Add(agrupacion, agrupacion.OrdenDescAgrupacion)
                                Me.listTabla.Items.Remove(columna)

                                ' Leaving the loop straight after Remove keeps the For Each from
                                ' carrying on over the collection it just changed.
                                Exit For
                            End If
                        Next

                    End If

                Next
            End If

        End If

    End Sub

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Al aceptar añade las agrupaciones a las cabeceras indicadas y su ordenación.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        'Puede haber ya nivel de agrupacion seteado anteriormente, se inicializa
        'para que no se queden desactualizados.

        For Each columna As IColumna In Me.mColumnas
            ' Every column is cleared first, so a column taken out of listGrupo does not keep an
            ' old level.
            columna.NivelAgrupacion = 0
            columna.OrdenDescAgrupacion = False
        Next

        'Recorre las columnas que se hayan agrupado asignando su nivel
        For i As Integer = 0 To Me.listGrupo.Items.Count - 1

            Dim columna As IColumna = DirectCast(Me.listGrupo.Items(i), IColumna)

            ' Levels follow list position starting at 1: with three grouped rows the top one gets
            ' 1 and the bottom one 3, while 0 marks a column that is not grouped.
            columna.NivelAgrupacion = i + 1
            columna.OrdenDescAgrupacion = Me.listGrupo.GetItemChecked(i)
        Next

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdInsertar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsertar.Click
        Insertar()
    End Sub

    'Eliminar la Ultima Seleccion del UltraLisBox
    Private Sub cmbBorrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBorrar.Click

        If Me.listGrupo.SelectedItems.Count = 1 Then
            ' The column goes back to the end of listTabla, not to its former place.
            Me.listTabla.Items.Add(Me.listGrupo.Items.Item(Me.listGrupo.SelectedIndex))
            Me.listGrupo.Items.RemoveAt(Me.listGrupo.SelectedIndex)
        End If

    End Sub

    Private Sub listGrupo_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles listGrupo.ItemCheck

        ' ItemCheck fires before the state changes, which is why NewValue is read here. Keeping
        ' OrdenDescAgrupacion current lets the move buttons restore the tick after reinserting a
        ' row.
        If e.Index >= 0 Then

            'Para que no vaya a cambiar si ha habido un check en falso
            Me.pointDragDrop = Point.Empty

            Dim objeto As IColumna = DirectCast(Me.listGrupo.Items(e.Index), IColumna)
            objeto.OrdenDescAgrupacion = (e.NewValue = CheckState.Checked)

        End If

    End Sub

    Private Sub cmdMoverArriba_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoverArriba.Click

        If Me.listGrupo.SelectedItems.Count = 1 Then

            Dim ind As Integer = Me.listGrupo.SelectedIndex

            If ind > 0 Then

                Dim obj As IColumna = DirectCast(Me.listGrupo.Items(ind), IColumna)
                Me.listGrupo.Items.RemoveAt(ind)
                ' Remove followed by Insert loses the row's check state, so it is restored from
                ' OrdenDescAgrupacion, which ItemCheck keeps in step.
                Me.listGrupo.Items.Insert(ind - 1, obj)

                Me.listGrupo.SelectedIndex = ind - 1
                Me.listGrupo.SetItemChecked(ind - 1, obj.OrdenDescAgrupacion)

            End If

        End If

    End Sub

    Private Sub cmdMoverAbajo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoverAbajo.Click

        If Me.listGrupo.SelectedItems.Count = 1 Then

            Dim ind As Integer = Me.listGrupo.SelectedIndex
            Dim Obj As IColumna

            If ind >= 0 Then

                Obj = DirectCast(Me.listGrupo.Items(ind), IColumna)

                ' The last row cannot move down, since ind + 1 would be past the end of the list.
                If ind < (Me.listGrupo.Items.Count - 1) Then

                    Me.listGrupo.Items.RemoveAt(ind)
                    Me.listGrupo.Items.Insert(ind + 1, Obj)

                    Me.listGrupo.SelectedIndex = ind + 1
                    Me.listGrupo.SetItemChecked(ind + 1, Obj.OrdenDescAgrupacion)

                End If

            End If

        End If

    End Sub

    Private Sub listTabla_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listTabla.DoubleClick
        Insertar()
    End Sub

    Private Sub Insertar()

        Try

            If Me.listTabla.SelectedItems.Count = 1 Then
                ' Rows added to listGrupo this way start unticked.
                Me.listGrupo.Items.Add(Me.listTabla.Items.Item(Me.listTabla.SelectedIndex))
                Me.listTabla.Items.RemoveAt(Me.listTabla.SelectedIndex)
            End If

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try

    End Sub

    Private Sub frmAgrupaciones_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Ctrl+C copies the Cabecera text of the selected row in whichever list has focus.
        If (e.Control AndAlso e.KeyCode = Keys.C) Then

            'Copiado de la Agrupacion
            If Me.ActiveControl Is Me.listGrupo Then

                If listGrupo.SelectedIndex >= 0 Then

                    Dim c As IColumna

                    c = DirectCast(Me.listGrupo.Items(listGrupo.SelectedIndex), IColumna)
                    Clipboard.SetDataObject(c.Cabecera)
                    e.Handled = Not e.Handled

                End If

            ElseIf Me.ActiveControl Is Me.listTabla Then

                If listTabla.SelectedIndex >= 0 Then

                    Dim c As IColumna
                    c = DirectCast(Me.listTabla.Items(listTabla.SelectedIndex), IColumna)
                    Clipboard.SetDataObject(c.Cabecera)
                    e.Handled = Not e.Handled

                End If

            End If

        End If

    End Sub

    Private Sub txtTipoAgrupacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipoAgrupacion.CheckedChanged

        ' Expanding the tree only applies to the tree grouping mode, so the box is disabled
        ' otherwise.
        If Me.txtVerArbol.Checked = True Then
            Me.ChkExpandir.Enabled = True
        Else
            Me.ChkExpandir.Enabled = False
        End If

    End Sub

    ''' <remarks />
    Private Sub List_MouseDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.MouseEventArgs) _
                            Handles listTabla.MouseDown, listGrupo.MouseDown

        If sender Is listTabla Then

            ' Only a press on a real row arms a drag; a press below the last row clears it.
            If Me.GetItemAt(listTabla, e.Y) >= 0 Then
                Me.pointDragDrop = New Point(e.X, e.Y)
            Else
                Me.pointDragDrop = Point.Empty
            End If

        Else

            'Agrupacion
            If Me.GetItemAt(listGrupo, e.Y) >= 0 Then
                Me.pointDragDrop = New Point(e.X, e.Y)
            Else
                Me.pointDragDrop = Point.Empty
            End If

        End If

    End Sub

    ''' <remarks />
    Private Sub List_MouseMove(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.MouseEventArgs) _
                           Handles listTabla.MouseMove, listGrupo.MouseMove

        ' A drag starts on the first move away from the recorded press point. The point is cleared
        ' before DoDragDrop, so one press starts at most one drag.
        If Not (Me.pointDragDrop.IsEmpty OrElse Me.pointDragDrop.Equals(e.Location)) Then

            Dim srcBox As ListBox = DirectCast(sender, ListBox)

            If srcBox.SelectedIndex >= 0 Then

                ' The dragged column is whichever row is selected in the source list.
                Dim col As IColumna = DirectCast(srcBox.Items(srcBox.SelectedIndex), IColumna)

                Dim itemArrastrado As New DragDropItem(sender, col)
                Me.pointDragDrop = Point.Empty
                srcBox.DoDragDrop(New DataObject(DragDropItem.Nombre(), itemArrastrado), DragDropEffects.Move)

            End If
        End If

    End Sub

    ''' <remarks />
    Private Sub List_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                            Handles listTabla.DragEnter, listGrupo.DragEnter

        If e.Data.GetDataPresent(DragDropItem.Nombre()) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <remarks />
    Private Sub List_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                            Handles listTabla.DragDrop, listGrupo.DragDrop

        If e.Data.GetDataPresent(DragDropItem.Nombre()) Then

            Dim itemArrastrado As DragDropItem = DirectCast(e.Data.GetData(DragDropItem.Nombre()), DragDropItem)

            ' A drop onto the list the drag came from never reorders it. On listGrupo, dropping a
            ' row onto itself toggles its tick, treating a short drag as a click.
            If sender Is itemArrastrado.Sender Then   ' Referencias muy específicas.   

                If sender Is Me.listGrupo Then
                    'Para vigilar la elección del checkbox

                    Dim targetPoint As Point = Me.listGrupo.PointToClient(New Point(e.X, e.Y))
                    ' DragEventArgs carry screen coordinates, which are converted to client
                    ' coordinates before the row is looked up.
                    Dim indice As Integer = GetItemAt(listGrupo, targetPoint.Y)

                    ' A drop below the last row counts as appending at the end.
                    If indice < 0 Then
                        indice = DirectCast(sender, ListBox).Items.Count
                    End If

                    'Si estoy simplemente reordenando no me complico

                    If indice < Me.listGrupo.Items.Count AndAlso Me.listGrupo.Items(indice) Is itemArrastrado.Item Then
                        Me.listGrupo.SetItemChecked(indice, Not Me.listGrupo.GetItemChecked(indice))
                    End If

                End If

                Return

            Else

                Dim targetPoint As Point = DirectCast(sender, ListBox).PointToClient(New Point(e.X, e.Y))
                Dim indice As Integer = GetItemAt(DirectCast(sender, ListBox), targetPoint.Y)

                ' A drop below the last row appends at the end of the target list.
                If indice < 0 Then
                    indice = DirectCast(sender, ListBox).Items.Count
                End If

                ' The column is inserted into the target before it is handed to
                ' Util.EliminarDeListBox with the source list. Rows inserted into listGrupo this
                ' way start unticked.
                DirectCast(sender, ListBox).Items.Insert(indice, itemArrastrado.Item)
                Util.EliminarDeListBox(itemArrastrado.Item, DirectCast(itemArrastrado.Sender, ListBox))

            End If

        End If

    End Sub

    ''' <remarks />
    Private Shared Function GetItemAt(ByVal sender As ListBox, ByVal y As Integer) As Integer

        ' Rows are measured from the top of the client area, which the loop grows downward one row
        ' at a time.
        Dim sup As Integer = sender.ClientRectangle.Top
        Dim inf As Integer
        Dim i As Integer

        ' Walks rows from TopIndex, taking every row to be as tall as item 0, and pushes the
        ' bottom edge inf down until y falls inside a row. Because i starts at TopIndex, the
        ' result is an absolute index even when the list is scrolled. Example: with row height 13,
        ' TopIndex 0 and y 30, bottoms 13 and 26 are passed and row 2 matches at 39.
        For i = sender.TopIndex To sender.Items.Count
            inf = sender.GetItemHeight(0) + sup
            If y <= inf Then
                ' Setting both edges to zero is the found flag tested after the loop.
                sup = 0
                inf = 0
                Exit For
            End If
            sup = inf
        Next

        If (sup = inf) AndAlso (sup = 0) Then
            ' The loop runs one step past the last item, so a match there means y lies below the
            ' list. With two rows and a match at i = 2, the result is -1.
            If (sender.Items.Count <= i) Then
                Return -1
            Else
                Return i
            End If
        End If

        ' No row reached y within the loop.
        Return -1
    End Function

#End Region


End Class
End Namespace
