''' <summary>
''' Keeps a list of ItemBase objects and acts as a single event source for all of them. Add
''' subscribes the collection to each item's events, and Remove unsubscribes it. The handlers below
''' then re-raise each item event as a collection event, so one listener on the collection hears
''' from every child. Nested collection events are passed on with the inner collection as sender.
''' The owner is held through a weak reference, and any Add or Remove that changes the list sets
''' IsDirty. DialogResultArgs and BooleanArgs carry dialog answers and success-with-message results.
''' </summary>
Public MustInherit Class CollectionBase
    Inherits ObjectModel.Collection(Of ItemBase)
    Public Event OnItemChange As ItemChangeHandler
    Public Event OnItemDetach As ItemDetachHandler
    Public Event OnItemShow As ItemShowHandler
    Public Event OnItemClicked As ItemClickHandler

    Public Event OnItemSelect As ItemSelectHandler
    Public Event OnItemBeginUpdate As ItemBeginUpdateHandler
    Public Event OnItemEndUpdate As ItemEndUpdateHandler
    Public Event OnItemClose As ItemCloseHandler
    Public Event OnItemQueryClose As ItemQueryCloseHandler

    Public Shadows Event OnItemCollectionAdd As CollectionAddHandler
    Public Shadows Event OnItemCollectionRemove As CollectionRemoveHandler
    Public Shadows Event OnItemCollectionClear As CollectionClearHandler
    Public Event OnItemCollectionSelectionChanged As SelectionChangeHandler
    ' Logica de Colecciones 
    Property Parent As Object
        Get
            ' If the owner has been garbage-collected, or was set to Nothing, this returns Nothing
            ' instead of throwing.
            If _Parent.IsAlive Then
                Return _Parent.Target
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value)
            ' A weak reference is stored, so the collection does not keep its owner alive.
            _Parent = New WeakReference(Value)
        End Set
    End Property
    Private _Parent As WeakReference

    Property IsDirty As Boolean
        Get
            ' Add and Remove set this flag, but nothing here clears it; callers must reset it
            ' themselves.
            Return _IsDirty
        End Get
        Set(ByVal Value As Boolean)
            _IsDirty = Value
        End Set
    End Property
    Private _IsDirty As Boolean

    Protected Sub New(ByVal parent As Object)
        ' The setter wraps the argument at once, so _Parent is never Nothing once construction is
        ' done.
        Me.Parent = parent
    End Sub

    ''' <summary>
    ''' Because this shadows rather than overrides, a call made through a Collection(Of ItemBase)
    ''' reference reaches the base Add. That path does not subscribe, set the parent, mark dirty or
    ''' raise the event.
    ''' </summary>
    Protected Overridable Shadows Function Add(ByVal item As ItemBase) As Integer
        ' Subscribing before the insert means the item is already wired when handlers of the add
        ' event run.
        Me.ListenChildItem(item)
        ' Only an item with no owner is claimed, so an item that already belongs elsewhere keeps
        ' its Parent.
        If item.Parent Is Nothing Then
            item.Parent = Me
        End If
        Me.IsDirty = True

        MyBase.Add(item)
        ' The new index is the last slot: with three items before the call, Count becomes 4 and 3
        ' is returned.
        Add = Me.Count - 1
        RaiseEvent OnItemCollectionAdd(Me, New ItemEventArgs(item))
    End Function
    Public Overridable Shadows Sub Remove(ByVal item As ItemBase)
        ' An item that is not in the list is ignored: no dirty flag, no event, no unsubscribe.
        If Me.Items.Contains(item) Then
            Me.IsDirty = True

            MyBase.Remove(item)
            ' Remove handlers still see the item wired in, because its handlers are only detached
            ' on the next line.
            RaiseEvent OnItemCollectionRemove(Me, New ItemEventArgs(item))
            Me.UnsubscribeChildItem(item)
        End If
    End Sub

    Public Shadows Sub Clear()
        Dim item As ItemBase
        ' Taking items from the end goes through Remove, so each one raises its own remove event
        ' and is unsubscribed. A single clear event follows; an empty collection raises only that.
        While Me.Count > 0
            item = Me.Item(Me.Count - 1)
            Me.Remove(item)
        End While
        RaiseEvent OnItemCollectionClear(Me, EventArgs.Empty)
    End Sub

    Public Overloads Function Contains(ByVal item As ItemBase) As Boolean
        Return MyBase.Contains(item)
    End Function

    ''' <summary>
    ''' The setter writes to Items directly, so a replacement item is not subscribed, gets no parent
    ''' and does not mark the collection dirty.
    ''' </summary>
    Default Protected Overloads Property Item(ByVal index As Integer) As ItemBase
        Get
            Return Me.Items(index)
        End Get
        Set(ByVal Value As ItemBase)
            Me.Items(index) = Value
        End Set
    End Property


    ''' <summary>
    ''' Gives code in the same assembly read access to the protected indexer.
    ''' </summary>
    Friend Function ItemAt(ByVal index As Integer) As ItemBase
        Return Me.Item(index)
    End Function


    Public Overloads Function IndexOf(ByVal item As ItemBase) As Integer
        Return MyBase.IndexOf(item)
    End Function

    ''' <summary>
    ''' Inserts go straight into the target's Items, so the target does not subscribe, set parents,
    ''' mark dirty or raise events. Existing entries shift right: target [A,B], index 1, source
    ''' [X,Y] gives [A,X,Y,B]. An index above the target's Count throws.
    ''' </summary>
    Public Sub CopyTo(ByVal col As CollectionBase, ByVal index As Integer)
        Dim pos As Integer = index
        For Each itm As ItemBase In Me.Items
            col.Items.Insert(pos, itm)
            pos += 1
        Next
    End Sub

    Protected Sub ListenChildItem(ByVal item As ItemBase)
        ' Each Add attaches one more set of handlers, so an item added twice is also relayed twice
        ' until it is removed twice.
        AddHandler item.OnChange, New ItemChangeHandler(AddressOf item_OnChange)
        AddHandler item.OnDetach, New ItemDetachHandler(AddressOf item_OnDetach)
        AddHandler item.OnSelect, New ItemSelectHandler(AddressOf item_OnSelect)
        AddHandler item.OnShow, New ItemShowHandler(AddressOf item_OnShow)
        AddHandler item.OnClicked, New ItemClickHandler(AddressOf item_OnClicked)
        AddHandler item.OnBeginUpdate, New ItemBeginUpdateHandler(AddressOf item_OnBeginUpdate)
        AddHandler item.OnEndUpdate, New ItemEndUpdateHandler(AddressOf item_OnEndUpdate)
        AddHandler item.OnCollectionAdd, New CollectionAddHandler(AddressOf item_OnCollectionAdd)
        AddHandler item.OnCollectionClear, New CollectionClearHandler(AddressOf item_OnCollectionClear)
        AddHandler item.OnCollectionRemove, New CollectionRemoveHandler(AddressOf item_OnCollectionRemove)
        AddHandler item.OnSelectionChanged, New SelectionChangeHandler(AddressOf item_OnSelectionChanged)
        AddHandler item.OnClose, New ItemCloseHandler(AddressOf item_OnClose)
        AddHandler item.OnQueryClose, New ItemQueryCloseHandler(AddressOf item_OnQueryClose)

    End Sub
    Protected Sub UnsubscribeChildItem(ByVal item As ItemBase)
        ' A fresh delegate still detaches the handler, because delegates compare equal by target
        ' object and method.
        RemoveHandler item.OnChange, New ItemChangeHandler(AddressOf item_OnChange)
        RemoveHandler item.OnDetach, New ItemDetachHandler(AddressOf item_OnDetach)
        RemoveHandler item.OnSelect, New ItemSelectHandler(AddressOf item_OnSelect)
        RemoveHandler item.OnShow, New ItemShowHandler(AddressOf item_OnShow)
        RemoveHandler item.OnClicked, New ItemClickHandler(AddressOf item_OnClicked)
        RemoveHandler item.OnBeginUpdate, New ItemBeginUpdateHandler(AddressOf item_OnBeginUpdate)
        RemoveHandler item.OnEndUpdate, New ItemEndUpdateHandler(AddressOf item_OnEndUpdate)
        RemoveHandler item.OnCollectionAdd, New CollectionAddHandler(AddressOf item_OnCollectionAdd)
        RemoveHandler item.OnCollectionClear, New CollectionClearHandler(AddressOf item_OnCollectionClear)
        RemoveHandler item.OnCollectionRemove, New CollectionRemoveHandler(AddressOf item_OnCollectionRemove)
        RemoveHandler item.OnSelectionChanged, New SelectionChangeHandler(AddressOf item_OnSelectionChanged)
        RemoveHandler item.OnClose, New ItemCloseHandler(AddressOf item_OnClose)
        RemoveHandler item.OnQueryClose, New ItemQueryCloseHandler(AddressOf item_OnQueryClose)
    End Sub
    Private Sub item_OnShow(ByVal item As ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemShow(item, e)
    End Sub
    Private Sub item_OnClicked(ByVal item As ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemClicked(item, e)
    End Sub
    Private Sub item_OnChange(ByVal item As ItemBase, ByVal s As StringArgs)
        RaiseEvent OnItemChange(item, s)
    End Sub

    Private Sub item_OnDetach(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemDetach(item, e)
    End Sub

    Private Sub item_OnSelect(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemSelect(item, e)

    End Sub

    ''' <summary>
    ''' The sender stays the inner collection, not Me, so listeners can tell which nested collection
    ''' changed.
    ''' </summary>
    Private Sub item_OnCollectionAdd(ByVal collection As CollectionBase, ByVal item As ItemEventArgs)
        RaiseEvent OnItemCollectionAdd(collection, item)
    End Sub
    Private Sub item_OnCollectionClear(ByVal collection As CollectionBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemCollectionClear(collection, e)
    End Sub
    Private Sub item_OnCollectionRemove(ByVal collection As CollectionBase, ByVal item As ItemEventArgs)
        RaiseEvent OnItemCollectionRemove(collection, item)
    End Sub
    Private Sub item_OnSelectionChanged(ByVal collection As CollectionBase, ByVal item As ItemEventArgs)
        RaiseEvent OnItemCollectionSelectionChanged(collection, item)
    End Sub

    Private Sub item_OnBeginUpdate(ByVal item As Base.ItemBase, ByVal e As Base.StringArgs, ByRef cancel As Boolean)
        ' cancel is passed by reference, so a listener that sets it to True reaches back to the
        ' item that raised the event.
        RaiseEvent OnItemBeginUpdate(item, e, cancel)
    End Sub

    Private Sub item_OnEndUpdate(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemEndUpdate(item, e)
    End Sub

    Private Sub item_OnClose(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        RaiseEvent OnItemClose(item, e)
    End Sub

    Private Sub item_OnQueryClose(ByVal item As ItemBase, ByRef e As Base.DialogResultArgs)
        ' e is passed by reference, so a listener can set the Yes, No or Cancel flags for the item
        ' to read.
        RaiseEvent OnItemQueryClose(item, e)
    End Sub

End Class

' Eventargs para identificar situaciones de cargas y grabaciones  exitosas y no exitosas

' Respuetas de dialogos 
Public Class DialogResultArgs
    Inherits EventArgs

    ''' <summary>
    ''' Three independent flags; nothing here makes them exclusive, so the reader decides what a mix
    ''' of them means.
    ''' </summary>
    Public Yes, No, Cancel As Boolean
End Class

Public Class BooleanArgs
    Inherits EventArgs
    ''' <summary>
    ''' Success says whether the operation worked, and Message carries text to go with it.
    ''' </summary>
    Public Success As Boolean
    Public Message As String
    Public Sub New(ByVal success As Boolean, ByVal message As String)
        Me.Success = success
        Me.Message = message
    End Sub
End Class
