''' <summary>
''' Tree panel that lists the pages of the selected form under a single root node and keeps the list
''' in step with the business objects through their events. Inicialitza must be called first: it
''' stores the application object and subscribes to form selection, and the Load handler relies on
''' that stored object to subscribe to quit and to the parent form closing. Selecting a form
''' rebuilds the tree and subscribes to that form's change, page-add and page-remove events. Each
''' page node subscribes to its own page's events and drops them when disposed. EliminaHandlers
''' detaches the panel's subscriptions on quit or form close.
''' </summary>
Public Class PaginaExplorer

    Private _formulari As Negocio.Formulari
    Private _aplicacio As Negocio.Aplicacion
    Public Sub Inicialitza(ByVal app As Negocio.Aplicacion)
        _aplicacio = app
        InitTree()
        BindEvents()

        ' If a form is already active at start, the tree is filled at once instead of waiting for
        ' the next selection event.
        If _aplicacio.ActiveFormulario IsNot Nothing Then InitTree(_aplicacio.ActiveFormulario)
    End Sub

    Private Sub InitTree()
        treeExplorer.Nodes.Clear()
    End Sub
    Private Sub InitTree(ByVal formulario As Negocio.Formulari)
        _formulari = formulario
        ' The old page nodes are disposed before Clear so their page handlers are detached;
        ' clearing alone would leave the removed nodes subscribed.
        EliminaHandlersNodes()
        treeExplorer.Nodes.Clear()
        ' Image indexes 0 and 1 are the root's normal and selected icons, and every page node goes
        ' below this node at Nodes(0).
        treeExplorer.Nodes.Add(New TreeNode(My.Resources.Strings.PaginaExplorer_TreeExplorer_RootNode_Text, 0, 1))

        ' Handlers of the previously shown form are not removed here; they are detached when that
        ' form reports Selected false in Formularios_OnItemSelect.
        AñadeHandlersFormulario(_formulari)

        For Each pagina As Negocio.Pagina In formulario.Pagines
            Dim nodePagina As New PaginaNode(pagina)
            treeExplorer.Nodes(0).Nodes.Add(nodePagina)
        Next
        treeExplorer.ExpandAll()
    End Sub

#Region " Handlers de eventos formulario "
    Private Sub AñadeHandlersFormulario(ByVal formulari As Negocio.Formulari)
        ' Each AddHandler pairs with a RemoveHandler in EliminaHandlersFormulario, and a null form
        ' is skipped in both.
        If formulari IsNot Nothing Then AddHandler formulari.OnChange, AddressOf FormularioItem_onChange
        If formulari IsNot Nothing Then AddHandler formulari.Pagines.OnItemCollectionAdd, AddressOf Paginas_OnItemCollectionAdd
        If formulari IsNot Nothing Then AddHandler formulari.Pagines.OnItemCollectionRemove, AddressOf Paginas_OnItemCollectionRemove
    End Sub
    Private Sub EliminaHandlersFormulario(ByVal formulari As Negocio.Formulari)
        If formulari IsNot Nothing Then RemoveHandler formulari.OnChange, AddressOf FormularioItem_onChange
        If formulari IsNot Nothing Then RemoveHandler formulari.Pagines.OnItemCollectionAdd, AddressOf Paginas_OnItemCollectionAdd
        If formulari IsNot Nothing Then RemoveHandler formulari.Pagines.OnItemCollectionRemove, AddressOf Paginas_OnItemCollectionRemove
    End Sub
#End Region

#Region " Handlers eventos  "
    Private Sub BindEvents()
        AddHandler _aplicacio.Formularis.OnItemSelect, AddressOf  Formularios_OnItemSelect
    End Sub
    Private Sub Paginas_OnItemCollectionAdd(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        ' Only a page added to a page collection is shown, and its node is appended at the end of
        ' the root's children.
        Dim col As Negocio.PaginaCollection = TryCast(collection, Negocio.PaginaCollection)
        Dim pagina As Negocio.Pagina = TryCast(e.Item, Negocio.Pagina)
        If col IsNot Nothing AndAlso pagina IsNot Nothing Then
            Dim nodePagina As New PaginaNode(pagina)
            treeExplorer.Nodes(0).Nodes.Add(nodePagina)
        End If
    End Sub
    Private Sub Paginas_OnItemCollectionRemove(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        Dim col As Negocio.PaginaCollection = TryCast(collection, Negocio.PaginaCollection)
        Dim pagina As Negocio.Pagina = TryCast(e.Item, Negocio.Pagina)
        If col IsNot Nothing AndAlso pagina IsNot Nothing Then
            Dim nodeEliminar As TreeNode = Nothing
            ' Every child of the root is cast to PaginaNode, so the root may hold only page nodes;
            ' the page is matched by reference.
            For Each nodePagina As PaginaNode In treeExplorer.Nodes(0).Nodes
                If nodePagina.Pagina Is e.Item Then
                    nodeEliminar = nodePagina
                    Exit For
                End If
            Next
            If nodeEliminar IsNot Nothing Then
                treeExplorer.Nodes.Remove(nodeEliminar)
                ' Disposing the removed node detaches its page handlers, so that page no longer
                ' updates it.
                CType(nodeEliminar, PaginaNode).Dispose()
            End If
        End If

    End Sub

    Private Sub Formularios_OnItemSelect(ByVal item As Base.ItemBase, ByVal e As EventArgs)
        Dim f As Negocio.Formulari = TryCast(item, Negocio.Formulari)
        If f IsNot Nothing Then
            ' A selected form rebuilds the tree. A form reporting Selected false only loses its
            ' form and page-collection handlers, and the tree is left as it is.
            If f.Selected = True Then
                InitTree(f)
            Else
                EliminaHandlersFormulario(f)
            End If
        End If
    End Sub

    Private Sub FormularioItem_onChange(ByVal item As Base.ItemBase, ByVal s As Base.StringArgs)
        Dim f As Negocio.Formulari = TryCast(item, Negocio.Formulari)
        If f IsNot Nothing Then
            ' After a change the root shows the form's name in place of the resource text set in
            ' InitTree.
            treeExplorer.Nodes(0).Text = f.Nombre
        End If
    End Sub

    Private Sub treeExplorer_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeExplorer.AfterSelect
        Dim pagina As PaginaNode = TryCast(treeExplorer.SelectedNode, PaginaNode)
        ' pagina_OnSelect sets SelectedNode only when it differs from the node, so a select event
        ' coming back from the page does not loop.
        If pagina IsNot Nothing Then pagina.Pagina.Selected = True
    End Sub

    Private Sub treSolution_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treeExplorer.KeyUp
        Dim pagina As PaginaNode = TryCast(treeExplorer.SelectedNode, PaginaNode)
        If pagina IsNot Nothing Then
            ' Enter opens the page, as a double-click does; other keys, and the root node, do
            ' nothing.
            If e.KeyCode = Keys.Enter Then
                pagina.Pagina.Show()
            End If
        End If
    End Sub

    Private Sub treSolution_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles treeExplorer.DoubleClick
        Dim pagina As PaginaNode = TryCast(treeExplorer.SelectedNode, PaginaNode)
        If pagina IsNot Nothing Then pagina.Pagina.Show()
    End Sub

#End Region

    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

    Private Sub ParentForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        EliminaHandlers()
    End Sub

    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As System.EventArgs)
        EliminaHandlers()
    End Sub

    Private Sub EliminaHandlers()
        ' Undoes the subscriptions made in BindEvents, PaginaExplorer_Load and InitTree so the
        ' business objects stop calling into a closed panel.
        RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
        If ParentForm IsNot Nothing Then RemoveHandler ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        EliminaHandlersFormulario(_formulari)
        EliminaHandlersNodes()
        RemoveHandler _aplicacio.Formularis.OnItemSelect, AddressOf  Formularios_OnItemSelect
    End Sub

    Private Sub EliminaHandlersNodes()
        ' An empty tree has no root, and the Count check avoids indexing Nodes(0). The nodes are
        ' disposed but not removed; clearing is left to the caller.
        If treeExplorer.Nodes.Count > 0 Then
            For Each nodoPagina As PaginaNode In treeExplorer.Nodes(0).Nodes
                nodoPagina.Dispose()
            Next
        End If

    End Sub
    
    Private Sub PaginaExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Needs _aplicacio from Inicialitza. ParentForm is read at load time, so the close handler
        ' is attached only if the panel already sits on a form.
        AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
        If ParentForm IsNot Nothing Then AddHandler ParentForm.FormClosed, AddressOf ParentForm_FormClosed
    End Sub


    ''' <summary>
    ''' Tree node tied to one page: its text is the page number, and it follows the page's change
    ''' and select events until disposed. A node must be disposed before it is discarded, or the
    ''' page keeps a reference to it through those handlers.
    ''' </summary>
    Private Class PaginaNode
        Inherits TreeNode
        Implements IDisposable

        Public Pagina As Negocio.Pagina

        Public Sub New(ByVal item As Negocio.Pagina)
            MyBase.New()
            Dim pag As Negocio.Pagina = item
            Me.Pagina = pag
            Me.Text = pag.NumPagina.ToString
            ' Indexes 2 and 3 are the page icons in the tree's image list, normal and selected.
            Me.ImageIndex = 2
            Me.SelectedImageIndex = 3
            BindEvents()
        End Sub

        Private Sub BindEvents()
            AddHandler Pagina.OnChange, AddressOf Pagina_OnChange
            AddHandler Pagina.OnSelect, AddressOf pagina_OnSelect
        End Sub

        Private Sub Pagina_OnChange(ByVal item As Base.ItemBase, ByVal s As Base.StringArgs)
            Dim pagina As Negocio.Pagina = TryCast(item, Negocio.Pagina)
            If pagina IsNot Nothing Then Me.Text = pagina.NumPagina.ToString
        End Sub
        Private Sub pagina_OnSelect(ByVal item As Base.ItemBase, ByVal e As EventArgs)
            Dim pagina As Negocio.Pagina = TryCast(item, Negocio.Pagina)
            If pagina Is Nothing Then Exit Sub
            ' A selected page selects this node, and a deselected page clears the selection only
            ' if this node holds it; a node that is not in a tree ignores both.
            If pagina.Selected AndAlso Me.TreeView IsNot Nothing AndAlso Me.TreeView.SelectedNode IsNot Me Then Me.TreeView.SelectedNode = Me
            If Not pagina.Selected AndAlso Me.TreeView IsNot Nothing AndAlso Me.TreeView.SelectedNode Is Me Then Me.TreeView.SelectedNode = Nothing
        End Sub

        Private Sub EliminaHandlers()
            If Pagina IsNot Nothing Then RemoveHandler Pagina.OnChange, AddressOf Pagina_OnChange
            If Pagina IsNot Nothing Then RemoveHandler Pagina.OnSelect, AddressOf pagina_OnSelect
        End Sub

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' Para detectar llamadas redundantes

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    EliminaHandlers()
                End If

            End If
            ' The flag is set in every case, so a second Dispose call does not remove the handlers
            ' again.
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Este código se agregó para implementar Dispose() correctamente aquí.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' No cambie este código. Coloque el código de limpieza en Dispose(ByVal disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region
    End Class
End Class
