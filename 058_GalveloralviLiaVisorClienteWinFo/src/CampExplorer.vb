' Shows the active page's fields as child nodes under a single root in treeExplorer, optionally
' only those marked Modificable, and keeps that list in step with the model. Inicialitza must run
' before the control loads, because the Load handler subscribes to _aplicacio.OnQuit. Each page
' selection in the form collection rebuilds the tree for that page and hooks its field add and
' remove events. Every node is a CampNode that follows its field's code and selection, while tree
' selection, Enter and double click act back on the field. Closing the parent form or quitting the
' application detaches the subscriptions.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base
Public Class CampExplorer

#Region "Class variables"

    ''' <summary>
    ''' Application whose form collection and active page feed the tree; also used at teardown to
    ''' unhook OnQuit and the selection-change handler.
    ''' </summary>
    Private _aplicacio As Aplicacion
    ''' <summary>
    ''' Page most recently built into the tree, remembered so EliminaHandlers can detach its field
    ''' collection events.
    ''' </summary>
    Private _pagina As Pagina
    ''' <summary>
    ''' When True, fields whose Modificable is False get no node, both on a rebuild and on later
    ''' additions.
    ''' </summary>
    Private _mostrarNomesModificables As Boolean

#End Region

#Region "Inicialitzacio"

    ''' <summary>
    ''' Clears the tree before subscribing, then builds it at once only if a page is already active;
    ''' otherwise the tree stays empty until a page selection event arrives.
    ''' </summary>
    Public Sub Inicialitza(ByVal app As Aplicacion, ByVal mostrarNomesModificables As Boolean)
        _aplicacio = app
        _mostrarNomesModificables = mostrarNomesModificables
        InitTree()
        AfegirHandlers()
        If Not _aplicacio.ActivePagina Is Nothing Then
            InitTree(_aplicacio.ActivePagina)
        End If
    End Sub

    Private Sub AfegirHandlers()
        AddHandler _aplicacio.Formularis.OnItemCollectionSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
    End Sub

    Private Sub InitTree()
        treeExplorer.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds from scratch: existing nodes are disposed first so they stop listening to their
    ''' fields, then a root is added and a CampNode per shown field goes beneath it. Every item in
    ''' pagina.Camps is cast with DirectCast, so all of them must be Camp.
    ''' </summary>
    Private Sub InitTree(ByVal pagina As Pagina)
        _pagina = pagina
        EliminaHandlersNodes()
        treeExplorer.Nodes.Clear()
        treeExplorer.Nodes.Add(New TreeNode(My.Resources.Strings.CampExplorer_TreeExplorer_RootNode_Text))
        AñadeHandlersPagina(pagina)
        Dim campActual As Camp
        For Each item As ItemBase In pagina.Camps
            campActual = DirectCast(item, Camp)
            Dim nodeCamp As New CampNode(campActual)
            ' Example: with filtering on, a page with fields A (Modificable) and B (not) yields
            ' only node A under the root.
            If Me._mostrarNomesModificables Then
                If campActual.Modificable Then
                    treeExplorer.Nodes(0).Nodes.Add(nodeCamp)
                End If
            Else
                treeExplorer.Nodes(0).Nodes.Add(nodeCamp)
            End If
        Next
        treeExplorer.ExpandAll()
    End Sub

    Private Sub AñadeHandlersPagina(ByVal pagina As Pagina)
        If Not pagina Is Nothing Then
            ' Add and remove on the page's field collection let the tree change without a full
            ' rebuild.
            AddHandler pagina.Camps.OnItemCollectionAdd, AddressOf Paginas_OnItemCollectionAdd
            AddHandler pagina.Camps.OnItemCollectionRemove, AddressOf Paginas_OnItemCollectionRemove
        End If
    End Sub

    Private Sub EliminaHandlersPagina(ByVal pagina As Pagina)
        If Not pagina Is Nothing Then
            RemoveHandler pagina.Camps.OnItemCollectionAdd, AddressOf Paginas_OnItemCollectionAdd
            RemoveHandler pagina.Camps.OnItemCollectionRemove, AddressOf Paginas_OnItemCollectionRemove
        End If
    End Sub

    Private Sub Paginas_OnItemCollectionAdd(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        ' Applies the same Modificable filter as InitTree, so an added field appears only if a
        ' rebuild would also show it.
        If TypeOf collection Is CampCollection AndAlso TypeOf e.Item Is Camp Then
            Dim campAfegit As Camp = DirectCast(e.Item, Camp)
            If Not Me._mostrarNomesModificables OrElse campAfegit.Modificable Then
                Dim nodeCamp As New CampNode(campAfegit)
                treeExplorer.Nodes(0).Nodes.Add(nodeCamp)
            End If
        End If
    End Sub

    Private Sub Paginas_OnItemCollectionRemove(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        If TypeOf collection Is CampCollection AndAlso TypeOf e.Item Is Camp Then
            Dim nodeCamp As TreeNode = Nothing
            ' Only CampNodes are ever added under the root, so the typed loop meets no other node
            ' type; the match is by reference and the first hit wins.
            For Each n As CampNode In treeExplorer.Nodes(0).Nodes
                If n.Camp Is e.Item Then
                    nodeCamp = n
                    Exit For
                End If
            Next
            If Not nodeCamp Is Nothing Then
                treeExplorer.Nodes.Remove(nodeCamp)
                ' Disposing detaches the node from its field's OnChange and OnSelect events.
                DirectCast(nodeCamp, CampNode).Dispose()
            End If
        End If
    End Sub

    Private Sub Formularis_OnItemCollectionSelectionChanged(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        ' Selecting a page rebuilds the tree for it; deselecting only detaches that page's field
        ' collection handlers and leaves the existing nodes as they are.
        If TypeOf collection Is PaginaCollection AndAlso TypeOf e.Item Is Pagina Then
            Dim pagina As Pagina = DirectCast(e.Item, Pagina)
            If pagina.Selected Then
                InitTree(pagina)
            Else
                EliminaHandlersPagina(pagina)
            End If
        End If
    End Sub

#End Region

#Region "Treview handlers"

    Private Sub treeExplorer_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeExplorer.AfterSelect
        ' The root node is not a CampNode, so selecting it changes no field.
        Dim nodeCamp As CampNode = TryCast(treeExplorer.SelectedNode, CampNode)
        If Not nodeCamp Is Nothing Then nodeCamp.Camp.Selected = True
    End Sub

    Private Sub treSolution_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treeExplorer.KeyUp
        Dim nodeCamp As CampNode = TryCast(treeExplorer.SelectedNode, CampNode)
        ' Enter here and a double click below both open the field through Camp.Show.
        If Not nodeCamp Is Nothing AndAlso e.KeyCode = Keys.Enter Then nodeCamp.Camp.Show()
    End Sub

    Private Sub treeExplorer_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeExplorer.NodeMouseDoubleClick
        Dim nodeCamp As CampNode = TryCast(treeExplorer.SelectedNode, CampNode)
        If Not nodeCamp Is Nothing Then nodeCamp.Camp.Show()
    End Sub

#End Region

#Region "Elimina Handlers"

    Private Sub ParentForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        EliminaHandlers()
    End Sub

    Private Sub Aplicacion_OnQuit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EliminaHandlers()
    End Sub

    ''' <summary>
    ''' Shared teardown for form close and application quit, undoing the subscriptions made in Load,
    ''' Inicialitza and for the current page, and disposing the field nodes.
    ''' </summary>
    Private Sub EliminaHandlers()
        If Not Me.ParentForm Is Nothing Then
            RemoveHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If
        RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
        EliminaHandlersPagina(_pagina)
        EliminaHandlersNodes()
        RemoveHandler _aplicacio.Formularis.OnItemCollectionSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
    End Sub

    Private Sub EliminaHandlersNodes()
        ' The tree is empty before any page was shown, so the root is only read when present.
        If treeExplorer.Nodes.Count > 0 Then
            For Each nodeCamp As CampNode In treeExplorer.Nodes(0).Nodes
                nodeCamp.Dispose()
            Next
        End If
    End Sub

#End Region

    Private Sub CampExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ParentForm is Nothing when the control isn't hosted in a form, and then only OnQuit
        ' triggers teardown.
        If Not Me.ParentForm Is Nothing Then
            AddHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If
        AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
    End Sub

    ''' <summary>
    ''' Tree node bound to one field: its text follows Camp.Codi through OnChange, and the field's
    ''' OnSelect moves the tree selection to or away from it. Dispose must be called to drop these
    ''' subscriptions, since the field keeps the node reachable through them.
    ''' </summary>
    Private Class CampNode
        Inherits TreeNode
        Implements IDisposable

        Public Camp As Camp
        Private disposedValue As Boolean = False

        Public Sub New(ByVal item As Camp)
            Camp = item
            Text = Camp.Codi
            ' Indices into the tree's image list for the unselected and selected states.
            ImageIndex = 2
            SelectedImageIndex = 3
            BindEvents()
        End Sub

        Private Sub BindEvents()
            AddHandler Camp.OnChange, AddressOf Camp_OnChange
            AddHandler Camp.OnSelect, AddressOf Camp_OnSelect
        End Sub

        Private Sub Camp_OnChange(ByVal item As Base.ItemBase, ByVal s As Base.StringArgs)
            If TypeOf item Is Camp Then
                Dim campCanviat As Camp = DirectCast(item, Camp)
                Me.Text = campCanviat.Codi
            End If
        End Sub

        Private Sub Camp_OnSelect(ByVal item As ItemBase, ByVal e As System.EventArgs)
            If TypeOf item Is Camp Then
                If item.Selected Then
                    ' TreeView is Nothing while the node isn't in a tree; the selection is only
                    ' reassigned when it actually changes.
                    If Not Me.TreeView Is Nothing AndAlso Not Me.TreeView.SelectedNode Is Me Then
                        Me.TreeView.SelectedNode = Me
                    End If
                Else
                    If Not Me.TreeView Is Nothing AndAlso Me.TreeView.SelectedNode Is Me Then
                        Me.TreeView.SelectedNode = Nothing
                    End If
                End If
            End If
        End Sub

        Private Sub EliminaHandlers()
            If Not Camp Is Nothing Then
                RemoveHandler Camp.OnChange, AddressOf Camp_OnChange
                RemoveHandler Camp.OnSelect, AddressOf Camp_OnSelect
            End If
        End Sub

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' disposedValue makes repeat calls no-ops; the field handlers are removed only on
            ' explicit disposal.
            If Not Me.disposedValue Then
                If disposing Then
                    EliminaHandlers()
                End If
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Este código se agrega para implementar correctamente el modelo descartable.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' No cambie este código. Coloque el código de limpieza en Dispose(ByVal disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Class
