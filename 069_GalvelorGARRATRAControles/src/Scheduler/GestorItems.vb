' Keeps the scheduler's items and tracks which one is selected. It derives layout figures from the
' parent/child links between items: the deepest level, and each item's sibling group and position
' within it. RecalculaOrdenes numbers the items so that Orden is set before DameNombreParaOrdenar
' keys are built. Selection, double-click and context-menu requests are passed on to handlers as
' events.
Imports System.Collections.Generic

Namespace Scheduler
Friend Class GestorItems
    ''' <summary>
    ''' AgregarItem only adds instances that are not already here, so each item appears once.
    ''' </summary>
    Private listaItems As List(Of Item) = New List(Of Item)
    Private _itemSeleccionado As Item = Nothing

    Public Property ItemSeleccionado() As Item
        Get
            Return _itemSeleccionado
        End Get
        Set(ByVal value As Item)
            _itemSeleccionado = value
        End Set
    End Property

    ''' <summary>
    ''' Levels start at 0, so an empty list and a list of root items both give 0.
    ''' </summary>
    Public ReadOnly Property MayorNivel() As Integer
        Get
            If listaItems Is Nothing OrElse listaItems.Count = 0 Then
                Return 0
            Else
                Dim nivelMaximo As Integer = 0
                For Each i As Item In listaItems
                    If i.Nivel > nivelMaximo Then
                        nivelMaximo = i.Nivel
                    End If
                Next
                Return nivelMaximo
            End If
        End Get
    End Property


    ''' <summary>
    ''' Rebuilds one sibling set per item, so the work grows with the square of the item count.
    ''' </summary>
    Public Function MaxNumHermanos() As Integer
        Dim maxHermanos As Integer = 0
        For Each it As Item In listaItems
            Dim num As Integer = NumHermanos(it)
            If num > maxHermanos Then
                maxHermanos = num
            End If
        Next
        Return maxHermanos
    End Function

    Public Function DameListaItems() As List(Of Item)
        ' Hands out the live list, not a copy, so callers' changes alter the manager's contents.
        Return listaItems
    End Function

    Public Sub AgregarItem(ByVal t As Item)
        If Not listaItems.Contains(t) Then
            listaItems.Add(t)
        End If
    End Sub


    ''' <summary>
    ''' Numbers items from the roots downward, always taking the pending item with the earliest
    ''' Inicio. Example: roots A at 8:00 and B at 9:00, with A's child C at 8:30, give A=1, then C=2
    ''' (8:30 is before 9:00), then B=3.
    ''' </summary>
    Friend Sub RecalculaOrdenes()
        Dim pendientes As New List(Of Item)
        For Each i As Item In listaItems
            ' -1 marks an item as not yet numbered, and children are queued only while they still
            ' hold it.
            i.Orden = -1
            If i.ItemsPadre.Count = 0 Then
                pendientes.Add(i)
            End If
        Next

        Dim ordenGlobal As Integer = 1
        While pendientes.Count > 0
            Dim antesItem As Item = pendientes(0)
            For Each it As Item In pendientes
                ' Strict comparison, so on equal start times the item queued first wins.
                If it.Inicio < antesItem.Inicio Then antesItem = it
            Next

            antesItem.Orden = ordenGlobal
            ordenGlobal += 1

            For Each h As Item In antesItem.ItemsHijo
                If h.Orden = -1 AndAlso Not pendientes.Contains(h) Then
                    pendientes.Add(h)
                End If
            Next

            ' Items not reachable from any root keep Orden -1.
            pendientes.Remove(antesItem)
        End While
    End Sub

    Friend Sub Limpiar()
        For Each i As Item In listaItems
            i.Limpiar()
        Next
        listaItems.Clear()
        _itemSeleccionado = Nothing
    End Sub

    ''' <summary>
    ''' The keys come from DameNombreParaOrdenar, so the set is sorted by level, then Orden, then
    ''' name. Two items with the same key make SortedList.Add throw.
    ''' </summary>
    Private Function ListaHermanos(ByVal it As Item) As SortedList(Of String, Item)
        Dim hermanos As SortedList(Of String, Item) = New SortedList(Of String, Item)
        If it.ItemsPadre.Count = 0 Then
            For Each i As Item In listaItems
                If i.ItemsPadre.Count = 0 Then
                    hermanos.Add(i.DameNombreParaOrdenar, i)
                End If
            Next
        Else
            For Each ip As Item In it.ItemsPadre
                For Each ih As Item In ip.ItemsHijo
                    If Not hermanos.ContainsValue(ih) Then
                        hermanos.Add(ih.DameNombreParaOrdenar, ih)
                    End If
                Next
            Next
        End If
        ' Items on the same level join the group even when they share no parent.
        For Each i As Item In listaItems
            If i.Nivel = it.Nivel AndAlso Not hermanos.ContainsValue(i) Then
                hermanos.Add(i.DameNombreParaOrdenar, i)
            End If
        Next
        Return hermanos
    End Function
    Friend Function NumHermanos(ByVal it As Item) As Integer
        Return ListaHermanos(it).Count
    End Function
    Friend Function PosicionHermano(ByVal it As Item) As Integer
        Dim lista As SortedList(Of String, Item) = ListaHermanos(it)
        ' Gives the item's index in key order, or -1 if it is in none of the gathered sets.
        Return lista.IndexOfValue(it)
    End Function

    Friend Sub SeleccionarItem(ByVal it As Item)
        Seleccionar(it)
    End Sub

    Friend Sub DoubleClickItem(ByVal it As Item)
        Seleccionar(it)

        ' Selection runs first, so handlers see ItemSeleccionadoEvent before the double-click
        ' event.
        RaiseEvent ItemDoubleClickEvent(Me, New ItemEventArgs(it))
    End Sub
    Public Sub CompletarContextMenu(ByVal e As ContextMenuEventArgs)
        RaiseEvent CompletarContextMenuEvent(Me, e)
    End Sub
    Private Sub Seleccionar(ByVal it As Item)
        ' Selecting the item that is already selected raises no event.
        If ItemSeleccionado IsNot it Then

            If ItemSeleccionado IsNot Nothing Then

                ItemSeleccionado.Seleccionado = False

            End If
            ItemSeleccionado = it
            ItemSeleccionado.Seleccionado = True

            RaiseEvent ItemSeleccionadoEvent(Me, New ItemEventArgs(it))

        End If
    End Sub


    Public Class ItemEventArgs
        Inherits EventArgs
        Private _it As Item

        Public Sub New(ByVal it As Item)
            _it = it
        End Sub

        Public ReadOnly Property Item() As Item
            Get
                Return _it
            End Get
        End Property
    End Class

    Public Event ItemSeleccionadoEvent As EventHandler(Of ItemEventArgs)
    Public Event ItemDoubleClickEvent As EventHandler(Of ItemEventArgs)
    Public Event CompletarContextMenuEvent As EventHandler(Of ContextMenuEventArgs)
End Class
End Namespace
