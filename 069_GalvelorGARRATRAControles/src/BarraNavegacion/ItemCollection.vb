' Typed list of ItemBarraNavegacion objects owned by one BarraNavegacion control. CollectionBase
' hooks call the owner's AgregarItem after each insert and QuitarItem after each removal, keeping
' the control in step with the list. Remove also destroys the item's panels, and optionally the
' item, through a designer host.
Imports System.Windows.Forms

Namespace BarraNavegacion
    Public Class ItemCollection
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' Owner that receives the notifications; only code in this assembly can set it, through
        ''' the Friend constructor.
        ''' </summary>
        Private Control As BarraNavegacion

        Friend Sub New(ByVal ctl As BarraNavegacion)
            Me.Control = ctl
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As ItemBarraNavegacion
            Get
                Return CType(List.Item(index), ItemBarraNavegacion)
            End Get
        End Property

        ''' <summary>
        ''' Compares by reference and returns the first matching position, or -1 when the item is
        ''' absent.
        ''' </summary>
        Public ReadOnly Property GetIndex(ByVal it As ItemBarraNavegacion) As Integer
            Get
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If CType(Me.List.Item(i), ItemBarraNavegacion) Is it Then
                        Return i
                    End If
                Next
                Return -1
            End Get

        End Property

        Public Function Contains(ByVal item As ItemBarraNavegacion) As Boolean
            Return MyBase.List.Contains(item)
        End Function

        Public Function Add(ByVal item As ItemBarraNavegacion) As Integer
            Return MyBase.List.Add(item)
        End Function

        ''' <summary>
        ''' Runs after every successful insert, including each Add; non-item values are not passed
        ''' on.
        ''' </summary>
        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)

            MyBase.OnInsertComplete(index, value)
            If TypeOf value Is ItemBarraNavegacion Then
                Me.Control.AgregarItem(CType(value, ItemBarraNavegacion))
            End If
        End Sub

        Public Sub Remove(ByVal item As ItemBarraNavegacion, ByVal h As System.ComponentModel.Design.IDesignerHost, ByVal autoDestroy As Boolean)
            ' A null item or host removes nothing, so callers need not check for a selected item.
            If item Is Nothing OrElse h Is Nothing Then
                Return
            End If
            ' Removal first runs OnRemoveComplete, and with it QuitarItem, before the panels are
            ' destroyed.
            MyBase.List.Remove(item)

            ' quitar los paneles del host
            h.DestroyComponent(item.PanelSecundario)
            h.DestroyComponent(item.PanelPrincipal)

            ' Callers pass False when the host is already destroying the item itself.
            If autoDestroy Then
                h.DestroyComponent(item)
            End If

        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnRemoveComplete(index, value)
            If TypeOf value Is ItemBarraNavegacion Then
                Me.Control.QuitarItem(CType(value, ItemBarraNavegacion))
            End If
        End Sub

    End Class
End Namespace
