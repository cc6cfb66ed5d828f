' Holds the TextoRadioButtonItem entries of one TextoRadioButtons control and keeps that control
' in step. Each inserted item gets a unique default text and value if it lacks them, then is
' passed to the owner's AgregarItem. Clearing the list removes the owner's panel controls that no
' longer belong to an item. Lookups compare either by reference (Contains, ContieneBoton) or by
' the Text and Valor strings.
Imports System.Windows.Forms

Namespace TextBoxes
Public Class TextoRadioButtonCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Owner set by the Friend constructor; OnInsertComplete and RemoveNoItems rely on it.
    ''' </summary>
    Private ControlRB As TextoRadioButtons

    Friend Sub New(ByVal ctl As TextoRadioButtons)
        ControlRB = ctl
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As TextoRadioButtonItem
        Get
            Return CType(List.Item(index), TextoRadioButtonItem)
        End Get
    End Property

    Public Function Contains(ByVal obj As TextoRadioButtonItem) As Boolean

        Dim itm As TextoRadioButtonItem

        For Each itm In MyBase.List
            If itm Is obj Then
                Return True
            End If
        Next
        Return False

    End Function

    Private Function ContieneTexto(ByVal str As String) As Boolean
        Dim itm As TextoRadioButtonItem

        For Each itm In MyBase.List
            If itm.Text = str Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function ContieneValor(ByVal valor As String) As Boolean
        Dim itm As TextoRadioButtonItem

        For Each itm In MyBase.List
            If itm.Valor = valor Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Matches an item's inner radio button by reference, telling item buttons apart from other
    ''' panel controls.
    ''' </summary>
    Public Function ContieneBoton(ByVal ctl As Control) As Boolean

        Dim itm As TextoRadioButtonItem

        For Each itm In MyBase.List
            If itm.RadioBoton Is ctl Then
                Return True
            End If
        Next
        Return False

    End Function
    Public Function Add(ByVal item As TextoRadioButtonItem) As Integer
        Return List.Add(item)

    End Function
    ''' <summary>
    ''' Fills blanks before handing the item to the owner. Text takes the first free
    ''' "TextoRadioButtonItem" + n, counting from n = 1. Valor takes the first free integer from 0,
    ''' so with items valued "0" and "1" a new blank item gets "2". The new item is already in the
    ''' list, but its blank fields never match a candidate.
    ''' </summary>
    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As [Object])
        MyBase.OnInsertComplete(index, value)
        If TypeOf value Is TextoRadioButtonItem Then
            Dim nuevo As TextoRadioButtonItem = CType(value, TextoRadioButtonItem)
            Dim i As Integer = 1
            While nuevo.Text = ""
                If Not ContieneTexto("TextoRadioButtonItem" & i) Then nuevo.Text = "TextoRadioButtonItem" & i
                i += 1
            End While

            i = 0
            While nuevo.Valor = ""
                If Not ContieneValor(i.ToString) Then nuevo.Valor = i.ToString
                i += 1
            End While

            ControlRB.AgregarItem(nuevo)
        End If
    End Sub
    ''' <summary>
    ''' After Clear the list is empty, so RemoveNoItems strips every control from the owner's panel.
    ''' </summary>
    Protected Overrides Sub OnClearComplete()
        MyBase.OnClearComplete()
        RemoveNoItems()

    End Sub

    Private Sub RemoveNoItems()
        ' Remove any controls that are not Items
        Dim i As Integer
        ' Walks backwards so that RemoveAt does not shift controls not yet visited.
        For i = ControlRB.PanelRadioButtons.Controls.Count - 1 To 0 Step -1
            If Not ContieneBoton(ControlRB.PanelRadioButtons.Controls(i)) Then
                ControlRB.PanelRadioButtons.Controls.RemoveAt(i)
            End If
        Next i

    End Sub
    Public Function HayAlgunoChecked() As Boolean
        Dim itm As TextoRadioButtonItem

        For Each itm In MyBase.List
            If itm.Checked = True Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
End Namespace
