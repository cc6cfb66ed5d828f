' Shows the active form's navigation tree in a TreeView and keeps it in step with that form.
' `_llista` maps each node code to its tree node, so lookups never walk the tree. `Inicialitza`
' must run first: it subscribes to form selection and builds the tree from the active form.
' Selecting another form rebuilds the tree, and add or remove events on its tree collection patch
' it one node at a time. Clicks and code-driven selections are told apart through flags shared by
' the mouse, selection and focus handlers. Quitting the application or closing the parent form
' detaches every subscription.
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Visor.Negocio

Public Class NodeExplorer

    ''' <summary>
    ''' Set by a user click in `AfterSelect` and consumed by the next `GotFocus`, so the page is
    ''' shown only once per click.
    ''' </summary>
    Private _retornarFocus As Boolean = False

    ''' <summary>
    ''' Maps each `Codi` to its tree node. It assumes codes are unique within a form, and code 0 is
    ''' the root.
    ''' </summary>
    Private _llista As Dictionary(Of Integer, NodeArbreNavegacioNode)
    Private _esClick As Boolean = False
    ''' <summary>
    ''' Form whose collection events are subscribed, kept so `SortirAplicacio` can detach them.
    ''' </summary>
    Private _formulariMostrat As Formulari = Nothing
    Private _aplicacio As Negocio.Aplicacion

    Private _timer As Timer
    ''' <summary>
    ''' Node whose help dialog waits for the timer tick; cleared once the dialog closes.
    ''' </summary>
    Private _nodeToShowHelp As NodeArbreNavegacioNode

    Public Sub New(ByVal app As Negocio.Aplicacion)
        Me._aplicacio = app
        Me.InitializeComponent()
        Me._timer = New Timer()
        AddHandler Me._timer.Tick, AddressOf Timer_Tick
    End Sub

    ''' <summary>
    ''' `_llista` is created only after the plain clear and before the form-specific build, which
    ''' calls `_llista.Clear()` and would fail on a null dictionary.
    ''' </summary>
    Public Sub Inicialitza()
        InitTree()
        AfegirHandlers()
        _llista = New Dictionary(Of Integer, NodeArbreNavegacioNode)
        If (Me._aplicacio.ActiveFormulario IsNot Nothing) Then
            Me.InitTree(Me._aplicacio.ActiveFormulario)
        End If
    End Sub

    Private Sub InitTree()
        Me.treeExplorer.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds everything from scratch. Nodes are added in the collection's order, so a parent
    ''' must come before its children or the children are skipped.
    ''' </summary>
    Private Sub InitTree(ByVal formulari As Negocio.Formulari)

        _formulariMostrat = formulari

        Me._llista.Clear()
        Me.treeExplorer.Nodes.Clear()

        AfegeixHandlersFormulari(formulari)

        ' The root node may already be expanded, but `ExpandAll` below still runs after all nodes
        ' exist, so every level is open.
        For Each nodeArbreNavegacio As Negocio.NodeArbreNavegacio In formulari.NodesArbreNavegacio
            Me.AfegirNodeAlArbre(nodeArbreNavegacio)
        Next

        If (Me._aplicacio.Propietats.MostrarAjudaEpigrafEnArbre = True) Then
            Me.treeExplorer.AdditionalIconHelp = Me.imatgesArbre.Images(2)
        End If

        Me.treeExplorer.ExpandAll()

    End Sub

    Private Sub AfegeixHandlersFormulari(ByVal formulari As Formulari)

        If formulari IsNot Nothing Then
            AddHandler formulari.ArbreEpigrafs.OnCollectionAdd, AddressOf NodesArbreNavegacio_OnItemCollectionAdd
            AddHandler formulari.ArbreEpigrafs.OnCollectionRemove, AddressOf NodesArbreNavegacio_OnItemCollectionRemove
        End If

    End Sub

    Private Sub EliminaHandlersFormulari(ByVal formulari As Formulari)

        If formulari IsNot Nothing Then
            RemoveHandler formulari.ArbreEpigrafs.OnCollectionAdd, AddressOf NodesArbreNavegacio_OnItemCollectionAdd
            RemoveHandler formulari.ArbreEpigrafs.OnCollectionRemove, AddressOf NodesArbreNavegacio_OnItemCollectionRemove
        End If

    End Sub

    Private Sub AfegirHandlers()
        AddHandler Me._aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
    End Sub

    Private Sub EliminarHandlers()
        RemoveHandler Me._aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
    End Sub

    ''' <summary>
    ''' Walks the children of the single root node, which is the only top-level node a built tree
    ''' holds.
    ''' </summary>
    Private Sub EliminarHandlersNodes()
        If treeExplorer.Nodes.Count > 0 Then
            For Each nodeArbreNavegacioNode As NodeArbreNavegacioNode In treeExplorer.Nodes(0).Nodes
                EliminarHandlersNodesRecursiu(nodeArbreNavegacioNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only leaf nodes are disposed; a node that has children only passes the call on to them.
    ''' </summary>
    Private Sub EliminarHandlersNodesRecursiu(ByVal node As NodeArbreNavegacioNode)
        If node.Nodes.Count = 0 Then
            node.Dispose()
        Else
            For Each subNode As NodeArbreNavegacioNode In node.Nodes
                EliminarHandlersNodesRecursiu(subNode)
            Next
        End If
    End Sub


#Region "Handlers col·lecció"

    ''' <summary>
    ''' Attaches the new node straight under the root, whatever its `CodiPare`. The indexer
    ''' assignment replaces any existing entry with the same code instead of throwing.
    ''' </summary>
    Private Sub NodesArbreNavegacio_OnItemCollectionAdd(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)

        If TypeOf collection Is NodeArbreNavegacioCollection Then
            If TypeOf e.Item Is NodeArbreNavegacio Then

                Dim nodeArbreNavegacio As NodeArbreNavegacio = e.Item

                Dim newNodeNavegacio As New NodeArbreNavegacioNode(nodeArbreNavegacio, _aplicacio)
                ' Needs the root to exist; `Nodes(0)` throws on an empty tree.
                Me.treeExplorer.Nodes(0).Nodes.Add(newNodeNavegacio)
                Me._llista(nodeArbreNavegacio.Codi) = newNodeNavegacio

            End If
        End If

    End Sub

    Private Sub NodesArbreNavegacio_OnItemCollectionRemove(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        Dim nodeArbreNavegacio As NodeArbreNavegacio
        Dim node As TreeNode = Nothing

        If TypeOf collection Is NodeArbreNavegacioCollection Then
            If TypeOf e.Item Is NodeArbreNavegacio Then
                nodeArbreNavegacio = e.Item

                node = TrobaNodeCtrl(nodeArbreNavegacio)
                If node IsNot Nothing Then
                    ' The node sits under the root, so it is taken from its own parent.
                    node.Remove()
                    Me._llista.Remove(nodeArbreNavegacio.Codi)
                    CType(node, NodeArbreNavegacioNode).Dispose()
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A newly selected form gets a full rebuild. A deselected form loses its collection handlers,
    ''' so later changes to it leave the tree untouched.
    ''' </summary>
    Private Sub Formularis_OnItemSelect(ByVal item As Base.ItemBase, ByVal e As EventArgs)

        If TypeOf item Is Negocio.Formulari Then
            Dim formulari As Negocio.Formulari = item
            'Repintar answer tree
            If item.Selected = True Then
                Me.InitTree(formulari)
            Else
                EliminaHandlersFormulari(formulari)
            End If
        End If

    End Sub

#Region "functions"

    ''' <summary>
    ''' Skips a node whose code is already mapped, and a node whose parent is not yet in the tree.
    ''' Code 0 becomes the single top-level node.
    ''' </summary>
    Private Sub AfegirNodeAlArbre(ByVal nodeArbreNavegacio As NodeArbreNavegacio)

        Dim node As NodeArbreNavegacioNode
        Dim nodeParentNavegacio As NodeArbreNavegacio
        Dim nodeParent As NodeArbreNavegacioNode

        node = TrobaNodeCtrl(nodeArbreNavegacio)
        If node Is Nothing Then

            If nodeArbreNavegacio.Codi = 0 Then
                Dim newNodeNavegacio As New NodeArbreNavegacioNode(nodeArbreNavegacio, _aplicacio)
                Me.treeExplorer.Nodes.Add(newNodeNavegacio)
                Me._llista.Add(nodeArbreNavegacio.Codi, newNodeNavegacio)
                Exit Sub
            End If

            ' The parent is looked up in the application's active form rather than in the form
            ' being built.
            nodeParentNavegacio = _aplicacio.ActiveFormulario.NodesArbreNavegacio.ItemCodi(nodeArbreNavegacio.CodiPare)
            If nodeParentNavegacio IsNot Nothing Then
                nodeParent = TrobaNodeCtrl(nodeParentNavegacio)
                If nodeParent IsNot Nothing Then

                    Dim newNodeNavegacio As New NodeArbreNavegacioNode(nodeArbreNavegacio, _aplicacio)
                    nodeParent.Nodes.Add(newNodeNavegacio)
                    Me._llista.Add(nodeArbreNavegacio.Codi, newNodeNavegacio)

                    ' Also records the child in the parent's `Fills` list, so the business tree
                    ' matches the control; the `Contains` check stops it being added twice.
                    If Not nodeParentNavegacio.Fills.Contains(nodeArbreNavegacio) Then nodeParentNavegacio.Fills.Add(nodeArbreNavegacio)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the mapped node, or `Nothing` when the code is unknown.
    ''' </summary>
    Private Function TrobaNodeCtrl(ByVal nodeArbreNavegacio As NodeArbreNavegacio) As NodeArbreNavegacioNode
        If Me._llista.ContainsKey(nodeArbreNavegacio.Codi) Then
            Return Me._llista.Item(nodeArbreNavegacio.Codi)
        Else
            Return Nothing
        End If
    End Function

#End Region

    Private Sub treeExplorer_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeExplorer.BeforeSelect

        Dim error_ As Boolean = False

        If Me._aplicacio.ActiveVisorCamp IsNot Nothing Then
            ' A failed validation of the field being edited cancels the move. Resetting `_esClick`
            ' keeps a pending click from being applied to a later, code-driven selection.
            If Me._aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(True, error_) = False Then
                e.Cancel = True
                Me._esClick = False
            End If
        End If

    End Sub

    Private Sub treeExplorer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeExplorer.GotFocus
        If Me._retornarFocus Then
            'Si el foco lo tiene el arbol, lo cogemos y lo mostramos en el control browser
            Me._aplicacio.ActiveVisorPagina.Show()
            Me._retornarFocus = False
        End If
    End Sub

    ''' <summary>
    ''' A user click (`_esClick` true) marks the business node as clicked and selected and shows it,
    ''' and arms `_retornarFocus`. Any other selection only marks it selected, with `Clicked` false
    ''' and no `Show`.
    ''' </summary>
    Private Sub treeExplorer_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeExplorer.AfterSelect

        Dim nodo As NodeArbreNavegacioNode

        If Me._esClick Then
            Me._retornarFocus = True
            Me._esClick = False

            nodo = TryCast(treeExplorer.SelectedNode, NodeArbreNavegacioNode)
            If nodo IsNot Nothing Then

                nodo.NodeArbreNavegacio.Clicked = True

                nodo.NodeArbreNavegacio.Selected = True
                nodo.NodeArbreNavegacio.Show()
            End If
        Else
            nodo = TryCast(treeExplorer.SelectedNode, NodeArbreNavegacioNode)
            If nodo IsNot Nothing Then

                nodo.NodeArbreNavegacio.Clicked = False
                nodo.NodeArbreNavegacio.Selected = True

            End If
        End If

    End Sub

    Private Sub treeExplorer_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeExplorer.NodeMouseClick
        ' `NodeMouseClick` fires before the selection changes. Clicking the node that is already
        ' selected leaves `_esClick` false, so that node is not shown again.
        Me._esClick = (e.Node IsNot Me.treeExplorer.SelectedNode)
    End Sub

    ''' <summary>
    ''' The dialog opens from a timer rather than here, so the modal form starts after this mouse
    ''' event has finished.
    ''' </summary>
    Private Sub treeNodeExplore_AdditionarlIconClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeExplorer.AdditionalIconClick

        Dim nodo As NodeArbreNavegacioNode = TryCast(e.Node, NodeArbreNavegacioNode)

        If nodo IsNot Nothing Then
            Me._nodeToShowHelp = nodo
            ' A 100 ms interval; with the stop at the top of `Timer_Tick`, each start gives
            ' exactly one tick.
            Me._timer.Interval = 100
            Me._timer.Start()
        End If

    End Sub

    Private Sub Timer_Tick(sender As System.Object, e As System.EventArgs)

        ' Stopped before `ShowDialog` so no further tick comes while the modal dialog is open.
        Me._timer.Stop()

        If Me._nodeToShowHelp IsNot Nothing Then
            Dim frm As New frmAjudaEpigraf(Me._nodeToShowHelp.NodeArbreNavegacio)
            frm.ShowDialog()
            frm.Dispose()
            Me._nodeToShowHelp = Nothing
        End If
    End Sub

    Private Sub NodeExplorer_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Cleanup is wired to both application quit and parent-form close. `ParentForm` may be
        ' `Nothing` when the control is not hosted in a form yet.
        AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit

        If (Me.ParentForm IsNot Nothing) Then
            AddHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If

    End Sub

    Private Sub ParentForm_FormClosed(sender As Object, e As FormClosedEventArgs)
        SortirAplicacio()
    End Sub

    Private Sub Aplicacion_OnQuit(sender As Object, e As EventArgs)
        SortirAplicacio()
    End Sub

    ''' <summary>
    ''' Removes both of its own subscriptions, so whichever of the two events comes first does the
    ''' cleanup and the other no longer calls it.
    ''' </summary>
    Private Sub SortirAplicacio()

        EliminaHandlersFormulari(_formulariMostrat)
        EliminarHandlers()
        EliminarHandlersNodes()

        RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit

        If (Me.ParentForm IsNot Nothing) Then
            RemoveHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If

    End Sub

End Class
