' Provides the base item and collection model for this program. Items report selection, show,
' change, close and detach through events, and owners re-raise their child collections' events so
' that notifications travel upward. ItemBase keeps its parent only through a weak reference, and
' each public Notify call goes through a protected overridable overload that raises the event.
' SelectableCollectionBase listens to each added item's OnSelect and mirrors the selection into a
' SelectedItemCollection, whose add, clear and remove events then update the primary Selected item
' and raise OnSelectionChanged. Menu owns a MenuItemCollection and forwards its events and clicks.
#Region " Events "

''' <summary>
''' The public field is writable, and every handler of one raised event gets the same instance, so a
''' handler sees earlier handlers' changes to FileName.
''' </summary>
Public Class FileEventArgs : Inherits EventArgs

    Public FileName As String

    Public Sub New(ByVal fileName As String)

        MyBase.New()
        Me.FileName = fileName

    End Sub

End Class

Public Class ItemEventArgs : Inherits EventArgs

    Public Item As ItemBase

    Public Sub New(ByVal item As ItemBase)

        MyBase.New()
        Me.Item = item

    End Sub

End Class

''' <summary>
''' Carries the name passed to BeginUpdate or the change type passed to NotifyChange.
''' </summary>
Public Class StringArgs : Inherits EventArgs

    Public Data As String

    Public Sub New(ByVal data As String)

        MyBase.New()
        Me.Data = data

    End Sub

End Class

#End Region

''' <summary>
''' Each state change is reported by raising an event rather than by calling the owner directly, and
''' an owner subscribes to those events.
''' </summary>
Public MustInherit Class ItemBase : Implements IDisposable

#Region " Constants "

    Public Const NOTIFICATION_PROPERTY_CHANGE As [String] = "Propiedad cambiada"

#End Region

    ''' <summary>
    ''' Goes through the Parent setter, so in debug builds a Nothing parent fails the assertion.
    ''' </summary>
    Protected Sub New(ByVal parent As Object)

        Me.Parent = parent

    End Sub

#Region " Properties "

#Region " Events "

    Public Event OnBeginUpdate As ItemBeginUpdateHandler

    Public Event OnEndUpdate As ItemEndUpdateHandler

    Public Event OnSelect As ItemSelectHandler

    Public Event OnChange As ItemChangeHandler

    Public Event OnDetach As ItemDetachHandler

    Public Event OnShow As ItemShowHandler

    Public Event OnClose As ItemCloseHandler

    Public Event OnQueryClose As ItemQueryCloseHandler

    Public Event OnClicked As ItemClickHandler

#End Region

    Private _Selected As Boolean = False
    Private _IsDirty As Boolean = False
    ''' <summary>
    ''' A weak reference, so the item does not keep its parent alive and Parent returns Nothing once
    ''' the parent has been collected.
    ''' </summary>
    Private _Parent As System.WeakReference = Nothing
    Private _Visible As Boolean = True
    Private _Enabled As Boolean = True

    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get

        Set(ByVal value As Boolean)

            ' Only a change from hidden to visible calls Show, so setting True twice raises OnShow
            ' once, and setting False raises nothing.
            If _Visible <> value Then

                _Visible = value

                If value Then
                    Show()
                End If

            End If

        End Set

    End Property

    Public Property Enabled As Boolean
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    Public Property Parent As Object
        Get
            If _Parent.IsAlive Then
                Return _Parent.Target
            Else
                Return Nothing
            End If
        End Get

        Set(ByVal value As Object)

#If DEBUG Then
            ' The assertion is compiled only in DEBUG builds, and release builds wrap Nothing
            ' without complaint.
            Debug.Assert(value IsNot Nothing)
#End If

            _Parent = New WeakReference(value)

        End Set

    End Property

    Public Overridable Property IsDirty As Boolean
        Get
            Return _IsDirty
        End Get

        Set(ByVal value As Boolean)

            _IsDirty = value

        End Set

    End Property

    Public Overridable Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)

            ' The old value is kept so that OnSelect fires only on a real change, and
            ' SelectableCollectionBase relies on this to keep SelectedItems in step.
            Dim oldSelected As Boolean = _Selected

            _Selected = value

            If _Selected <> oldSelected Then
                NotifySelect()
            End If

        End Set
    End Property

#Region " Item Collection "

#Region " Events "

    Public Event OnCollectionAdd As CollectionAddHandler

    Public Event OnCollectionRemove As CollectionRemoveHandler

    Public Event OnCollectionClear As CollectionClearHandler

    Public Event OnSelectionChanged As SelectionChangeHandler

#End Region

    ''' <summary>
    ''' Bubbles the collection's events by re-raising each one as this item's event with the
    ''' original sender and arguments.
    ''' </summary>
    Protected Sub ListenCollection(ByVal collection As CollectionBase)

        AddHandler collection.OnItemCollectionAdd, AddressOf collection_OnAdd
        AddHandler collection.OnItemChange, AddressOf collection_OnChange
        AddHandler collection.OnItemCollectionClear, AddressOf collection_OnClear
        AddHandler collection.OnItemDetach, AddressOf collection_OnDetach
        AddHandler collection.OnItemCollectionRemove, AddressOf collection_OnRemove
        AddHandler collection.OnItemShow, AddressOf collection_OnShow
        AddHandler collection.OnItemCollectionSelectionChanged, AddressOf collection_OnSelectionChanged

    End Sub

    ''' <summary>
    ''' Removes the same handlers that the CollectionBase overload of ListenCollection adds, so that
    ''' the collection no longer holds a delegate to this item.
    ''' </summary>
    Protected Sub UnsubscribeCollection(ByVal collection As CollectionBase)

        RemoveHandler collection.OnItemCollectionAdd, AddressOf collection_OnAdd
        RemoveHandler collection.OnItemChange, AddressOf collection_OnChange
        RemoveHandler collection.OnItemCollectionClear, AddressOf collection_OnClear
        RemoveHandler collection.OnItemDetach, AddressOf collection_OnDetach
        RemoveHandler collection.OnItemCollectionRemove, AddressOf collection_OnRemove
        RemoveHandler collection.OnItemShow, AddressOf collection_OnShow
        RemoveHandler collection.OnItemCollectionSelectionChanged, AddressOf collection_OnSelectionChanged

    End Sub

    ''' <summary>
    ''' Also hooks the selectable collection's own OnSelectionChanged, and the same handler forwards
    ''' it as OnSelectionChanged.
    ''' </summary>
    Protected Sub ListenCollection(ByVal collection As SelectableCollectionBase)

        ListenCollection(CType(collection, CollectionBase))

        AddHandler collection.OnSelectionChanged, AddressOf collection_OnSelectionChanged

    End Sub

    Private Sub collection_OnAdd(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

        RaiseEvent OnCollectionAdd(collection, e)

    End Sub

    Private Sub collection_OnChange(ByVal item As ItemBase, ByVal s As StringArgs)

        RaiseEvent OnChange(item, s)

    End Sub

    Private Sub collection_OnClear(ByVal collection As CollectionBase, ByVal e As EventArgs)

        RaiseEvent OnCollectionClear(collection, e)

    End Sub

    Private Sub collection_OnDetach(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnDetach(item, e)

    End Sub

    Private Sub collection_OnRemove(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

        RaiseEvent OnCollectionRemove(collection, e)

    End Sub

    Private Sub collection_OnShow(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnShow(item, e)

    End Sub

    Private Sub collection_OnSelectionChanged(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

        RaiseEvent OnSelectionChanged(collection, e)

    End Sub

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' cancel is passed by reference so that a handler can set it and the caller can read it after
    ''' the event returns.
    ''' </summary>
    Public Overridable Sub BeginUpdate(ByVal name As String, ByRef cancel As Boolean)

        RaiseEvent OnBeginUpdate(Me, New StringArgs(name), cancel)

    End Sub

    Public Overridable Sub EndUpdate()

        RaiseEvent OnEndUpdate(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' These handlers re-raise another item's events under the other item as sender, keeping the
    ''' original arguments and the by-reference cancel or result.
    ''' </summary>
    Private Sub item_OnRecordState(ByVal item As ItemBase, ByVal s As StringArgs, ByRef cancel As Boolean)

        RaiseEvent OnBeginUpdate(item, s, cancel)

    End Sub

    Private Sub item_OnEndUpdate(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnEndUpdate(item, e)

    End Sub

    Private Sub item_OnClose(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnClose(item, e)

    End Sub

    Private Sub item_OnQueryClose(ByVal item As ItemBase, ByRef e As DialogResultArgs)

        RaiseEvent OnQueryClose(item, e)

    End Sub

#Region " Miscelaneous "

    ''' <summary>
    ''' Raises OnShow on every call, even when the item is already visible.
    ''' </summary>
    Public Overridable Sub Show()

        If (Not _Visible) Then
            _Visible = True
        End If

        NotifyShow(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Only raises OnDetach; owners use that event to drop the item.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose

        NotifyDetach()

    End Sub

    Public Overridable Sub Close()

        NotifyClose(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' source is ignored, and e is passed by reference so that a handler's answer reaches the
    ''' caller.
    ''' </summary>
    Public Overridable Sub QueryClose(ByVal source As Object, ByRef e As DialogResultArgs)

        NotifyQueryClose(Me, e)

    End Sub

    Protected Overridable Sub NotifyClose(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnClose(item, e)

    End Sub

    Protected Overridable Sub NotifyQueryClose(ByVal item As ItemBase, ByRef e As DialogResultArgs)

        RaiseEvent OnQueryClose(item, e)

    End Sub

#Region " Selection "

    Protected Overridable Sub NotifySelect(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnSelect(item, e)

    End Sub

    ''' <summary>
    ''' The public parameterless Notify methods pass Me and EventArgs.Empty to the protected
    ''' overloads, so a subclass can change what is raised by overriding one method.
    ''' </summary>
    Public Overridable Sub NotifySelect()

        NotifySelect(Me, EventArgs.Empty)

    End Sub

#End Region

    Public Overridable Sub NotifyChange(ByVal changeType As String)

        NotifyChange(Me, New StringArgs(changeType))

    End Sub

    Protected Overridable Sub NotifyChange(ByVal item As ItemBase, ByVal s As StringArgs)

        RaiseEvent OnChange(item, s)

    End Sub

    Public Overridable Sub NotifyDetach()

        NotifyDetach(Me, EventArgs.Empty)

    End Sub

    Protected Overridable Sub NotifyDetach(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnDetach(item, e)

    End Sub

    Protected Overridable Sub NotifyShow()

        NotifyShow(Me, EventArgs.Empty)

    End Sub

    Protected Overridable Sub NotifyShow(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnShow(item, e)

    End Sub

    Public Overridable Sub NotifyClick()

        NotifyClick(Me, EventArgs.Empty)

    End Sub

    Protected Overridable Sub NotifyClick(ByVal item As ItemBase, ByVal e As EventArgs)

        RaiseEvent OnClicked(item, e)

    End Sub

#End Region

#End Region

End Class

''' <summary>
''' Keeps SelectedItems as the list of selected members and _Selected as the primary one, and the
''' item flags, the list and the primary are kept in step through the handlers below.
''' </summary>
Public MustInherit Class SelectableCollectionBase : Inherits CollectionBase

#Region " Constructor "

#Region " Events "

    Public Event OnSelectionChanged As SelectionChangeHandler

#End Region

    Private _MultiSelect As Boolean = True
    Private _Selected As ItemBase
    Public ReadOnly SelectedItems As SelectedItemCollection

    Public Property MultiSelect As Boolean
        Get
            Return _MultiSelect
        End Get

        Set(ByVal value As Boolean)
            _MultiSelect = value
        End Set
    End Property

    Public Property Selected As ItemBase
        Get
            Return _Selected
        End Get

        Set(ByVal value As ItemBase)
            ' Assigning the current primary again does nothing. Assigning Nothing clears the list,
            ' and SelectedItems_OnClear resets _Selected and raises the event.
            If value IsNot _Selected Then
                If value Is Nothing Then
                    SelectedItems.Clear()
                Else
                    If (Not SelectedItems.Contains(value)) Then
                        ' The list is copied first because setting old.Selected = False re-enters
                        ' item_OnSelect, which removes from or clears SelectedItems while the loop
                        ' would still be reading it. For example, with [A, B] selected, A is
                        ' deselected, then B, then the list becomes [C].
                        Dim previous(SelectedItems.Count - 1) As ItemBase
                        For i As Integer = 0 To previous.Length - 1
                            previous(i) = SelectedItems(i)
                        Next
                        For Each old As ItemBase In previous
                            old.Selected = False
                        Next
                        ' Add raises OnItemCollectionAdd, so SelectedItems_OnAdd makes value the
                        ' primary and raises OnSelectionChanged before value.Selected is set.
                        SelectedItems.Clear()
                        SelectedItems.Add(value)
                    End If
                    ' Setting the flag re-enters item_OnSelect, but value is already listed and
                    ' already the primary, so nothing more changes. If value was already in the
                    ' list, it only becomes the primary and no selection event is raised.
                    If (Not value.Selected) Then
                        value.Selected = True
                    End If
                End If
                _Selected = value
            End If
        End Set
    End Property

    Public Sub NotifySelectionChanged(ByVal selectedItem As ItemBase)

        RaiseEvent OnSelectionChanged(Me, New ItemEventArgs(selectedItem))

    End Sub

    ''' <summary>
    ''' Every member is watched for selection, and the handler is attached before the base Add runs.
    ''' </summary>
    Protected Overrides Function Add(ByVal item As ItemBase) As Integer

        AddHandler item.OnSelect, AddressOf item_OnSelect

        Return MyBase.Add(item)

    End Function

    Public Overrides Sub Remove(ByVal item As ItemBase)

        ' The handler is detached first, so that clearing the flag in SelectedItems_OnRemove does
        ' not call item_OnSelect again for an item that is being removed.
        RemoveHandler item.OnSelect, AddressOf item_OnSelect

        If SelectedItems.Contains(item) Then
            SelectedItems.Remove(item)
        End If

        MyBase.Remove(item)

    End Sub

    ''' <summary>
    ''' Shadows rather than overrides, so Clear reached through a CollectionBase reference skips
    ''' this selection reset.
    ''' </summary>
    Public Shadows Sub Clear()

        Selected = Nothing
        MyBase.Clear()

    End Sub

    Protected Sub New(ByVal multiSelect As Boolean, ByVal parent As Object)
        MyBase.New(parent)

        Me.MultiSelect = multiSelect

        ' SelectedItems gets this collection as its parent. Only its add, clear and remove events
        ' are watched, and they drive _Selected.
        Me.SelectedItems = New SelectedItemCollection(Me)
        AddHandler Me.SelectedItems.OnItemCollectionAdd, AddressOf SelectedItems_OnAdd
        AddHandler Me.SelectedItems.OnItemCollectionClear, AddressOf SelectedItems_OnClear
        AddHandler Me.SelectedItems.OnItemCollectionRemove, AddressOf SelectedItems_OnRemove
    End Sub

#End Region

    Private Sub item_OnSelect(ByVal item As ItemBase, ByVal e As EventArgs)

        ' Ignores selection changes from items whose Parent is some other object.
        If item.Parent Is Me Then

            ' In multi-select mode each item's flag adds it to or removes it from the list on its
            ' own.
            If MultiSelect Then

                If item.Selected Then

                    If (Not Me.SelectedItems.Contains(item)) Then
                        Me.SelectedItems.Add(item)
                    End If

                Else
                    Me.SelectedItems.Remove(item)
                End If

            Else

                ' In single-select mode, selecting an item goes through the Selected setter, which
                ' deselects all others. Deselecting the listed item clears the whole list.
                If item.Selected Then

                    Selected = item

                Else

                    If Me.SelectedItems.Contains(item) Then
                        Me.SelectedItems.Clear()
                    End If

                End If

            End If
        End If

    End Sub

    Private Sub SelectedItems_OnAdd(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

        If collection Is Me.SelectedItems Then

            With e.Item

                ' The most recently added item becomes the primary.
                _Selected = e.Item

                NotifySelectionChanged(e.Item)

            End With

        End If

    End Sub

    Private Sub SelectedItems_OnClear(ByVal collection As CollectionBase, ByVal e As EventArgs)

        If collection Is Me.SelectedItems Then

            _Selected = Nothing

            NotifySelectionChanged(Nothing)

        End If

    End Sub

    Private Sub SelectedItems_OnRemove(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

        If collection Is Me.SelectedItems Then

            With e.Item

                ' An item removed directly from the list while still flagged is unselected here,
                ' and the event is raised with that item.
                If .Selected Then

                    .Selected = False

                    NotifySelectionChanged(e.Item)

                End If

                ' When the primary leaves, multi-select falls back to the last entry still listed,
                ' or to Nothing. One removal can therefore raise OnSelectionChanged twice, both
                ' times with the removed item.
                If Me.Selected Is e.Item Then

                    If MultiSelect Then

                        If SelectedItems.Count > 0 Then
                            _Selected = Me.SelectedItems(Me.SelectedItems.Count - 1)
                        Else
                            _Selected = Nothing
                        End If

                        NotifySelectionChanged(e.Item)

                    Else

                        _Selected = Nothing

                        NotifySelectionChanged(e.Item)

                    End If


                End If

            End With

        End If

    End Sub

End Class

''' <summary>
''' Re-exposes the base Add, Remove and indexer with ItemBase types, and the indexer is the default
''' property, so SelectedItems(i) works. Because these are Shadows, calls through a CollectionBase
''' reference reach the base members.
''' </summary>
Public Class SelectedItemCollection : Inherits CollectionBase

    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub

    Public Shadows Function Add(ByVal item As ItemBase) As Integer

        Return MyBase.Add(item)

    End Function

    Public Shadows Sub Remove(ByVal item As ItemBase)

        MyBase.Remove(item)

    End Sub

    Default Public Shadows Property Item(ByVal index As Integer) As ItemBase
        Get
            Return MyBase.Item(index)
        End Get

        Set(ByVal value As ItemBase)
            MyBase.Item(index) = value
        End Set
    End Property

End Class

''' <summary>
''' A menu item that owns a collection of menu items and bubbles their events.
''' </summary>
Public Class Menu : Inherits ItemBase

#Region " Events "

    Public Event OnClick As MenuItemClickHandler

#End Region

#Region " Properties "

    Private _Name As String
    Private _Tag As Object
    Private _Items As MenuItemCollection

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Public Property Tag() As Object
        Get
            Return _Tag
        End Get
        Set(ByVal value As Object)
            _Tag = value
        End Set
    End Property

    Public ReadOnly Property Items() As MenuItemCollection
        Get
            Return _Items
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal name As String, ByVal iconName As String, ByVal tag As Object, ByVal parent As Object)

        MyBase.New(parent)

        _Name = name
        _Tag = tag

        ' The collection gets the same parent object as this menu, not the menu itself.
        _Items = New MenuItemCollection(parent)
        ' The cast selects the CollectionBase overload of ListenCollection, so only the general
        ' collection events are bubbled.
        ListenCollection(CType(_Items, CollectionBase))
        AddHandler _Items.OnClick, AddressOf _Items_OnClick

    End Sub

#End Region

#Region " Operations "

    ''' <summary>
    ''' Passes on the clicked MenuItem and its source unchanged, so the sender is the clicked item
    ''' and not this menu.
    ''' </summary>
    Private Sub _Items_OnClick(ByVal item As MenuItem, ByVal source As Object)

        RaiseEvent OnClick(item, source)

    End Sub

#End Region

End Class
