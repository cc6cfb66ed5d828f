' Presents a dialog where the user picks a CNAE code from a tree and returns it through
' ValorCnaeSeleccionado with DialogResult OK. The constructor sets the localized texts. The Load
' handler builds the tree from clsCnaes.DameListaCnaes. The selection and double-click handlers
' accept only nodes whose Tag holds a code. Building the tree relies on _ultimoNodoArbol, which
' InsertaNodoArbol updates after each insertion so the next element of the same row can find its
' parent.
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmSeleccionCnae
    Private _valorSeleccionado As String
    ''' <summary>
    ''' Last node added or reused by InsertaNodoArbol. The next call for the same row searches among
    ''' this node's siblings for its parent, so each row's elements must be inserted in order.
    ''' </summary>
    Private _ultimoNodoArbol As TreeNode

    Public Sub New()
        InitializeComponent()

        Inicializar()
    End Sub

    ''' <summary>
    ''' Holds Nothing until a node with a code is accepted, so callers should read it only when the
    ''' dialog returns OK.
    ''' </summary>
    Public ReadOnly Property ValorCnaeSeleccionado() As String
        Get
            Return _valorSeleccionado
        End Get
    End Property

    Private Sub frmSeleccionCnae_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RellenarArbolCnaes(clsDatosGlobales.IdCuest.COD_EJERCICIO)

        btnAceptar.Enabled = False
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        AceptarCnae()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub treeCnaes_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeCnaes.AfterSelect
        ' Group nodes carry an empty Tag, so Accept is enabled only for nodes that received a
        ' code.
        If treeCnaes.SelectedNode IsNot Nothing AndAlso DirectCast(treeCnaes.SelectedNode.Tag, String) <> String.Empty Then
            btnAceptar.Enabled = True
        Else
            btnAceptar.Enabled = False
        End If
    End Sub

    Private Sub treeCnaes_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeCnaes.NodeMouseDoubleClick
        AceptarCnae()
    End Sub

    Private Sub AceptarCnae()
        ' Double-clicking a group node also reaches here. This check then leaves the dialog open
        ' and the value unchanged.
        If treeCnaes.SelectedNode IsNot Nothing AndAlso DirectCast(treeCnaes.SelectedNode.Tag, String) <> String.Empty Then
            _valorSeleccionado = DirectCast(treeCnaes.SelectedNode.Tag, String)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()
        End If
    End Sub

    Private Sub Inicializar()
        ' Substring(2) drops the first two characters of the year from ObtenerEjercicioCnae, so
        ' 2009 appears as 09 in the title format.
        Me.Text = String.Format(My.Resources.Textos.frmSeleccionCnae_Text, clsCnaes.ObtenerEjercicioCnae(clsDatosGlobales.Ejercicio).ToString.Substring(2))

        btnAceptar.Text = My.Resources.Textos.frmSeleccionCnae_btnAceptar_Text
        btnCancelar.Text = My.Resources.Textos.frmSeleccionCnae_btnCancelar_Text
        tpActividadesExcluidas.Text = My.Resources.Textos.frmSeleccionCnae_tpActividadesExcluidas_Text
        tpActividadesTratadas.Text = My.Resources.Textos.frmSeleccionCnae_tpActividadesTratadas_Text
        ' Thresholds are checked from the newest down: 2025 or later uses the 2025 text, 2023 and
        ' 2024 use the current text, and earlier years use the old text.
        If clsDatosGlobales.Ejercicio >= 2025 Then
            txtActividadesExcluidas.Text = My.Resources.Textos.frmSeleccionCnae_txtActividadesExcluidas2025_Text
        ElseIf clsDatosGlobales.Ejercicio >= 2023 Then
            txtActividadesExcluidas.Text = My.Resources.Textos.frmSeleccionCnae_txtActividadesExcluidas_Text
        Else
            txtActividadesExcluidas.Text = My.Resources.Textos.frmSeleccionCnae_txtActividadesExcluidasOld_Text
        End If
    End Sub

    Private Sub RellenarArbolCnaes(ByVal codEjercicio As Integer)
        For Each linea As String In clsCnaes.DameListaCnaes
            ' Splits only at the first hyphen, so a line such as "01.11 - Crops|Cereals|Wheat"
            ' gives the code "01.11" and the path "Crops|Cereals|Wheat", and later hyphens stay
            ' inside the path.
            Dim textosLinea() As String = linea.Split(New Char() {"-"c}, 2)
            Dim login As String = textosLinea(0).Trim
            Dim listaActividades() As String = textosLinea(1).Split("|"c)

            Dim activ As String
            Dim nivel As Integer = 0
            Dim nodoPadre As String = String.Empty

            For i As Integer = 0 To listaActividades.Length - 1
                activ = listaActividades(i).Trim

                ' Only the last path element receives the code. In the example, Crops and Cereals
                ' become group nodes at levels 0 and 1, and Wheat becomes a level 2 node tagged
                ' 01.11.
                If i = listaActividades.Length - 1 Then
                    InsertaNodoArbol(activ, nodoPadre, nivel, login)
                Else
                    InsertaNodoArbol(activ, nodoPadre, nivel, String.Empty)
                End If
                nodoPadre = activ
                nivel += 1
            Next
        Next
    End Sub

    Private Sub InsertaNodoArbol(ByVal nombreNodo As String, ByVal nombreNodoPadre As String, _
                                   ByVal nivel As Integer, ByVal codigo As String)
        Dim nodoEncontrado As TreeNode = Nothing
        Dim nodoBusqueda As TreeNode
        Dim listaNodos As TreeNodeCollection

        ' The parent is always inserted in the previous step of the same row, so the search among
        ' that node's siblings finds it. nodoEncontrado stays Nothing when no node matches.
        If nombreNodoPadre = String.Empty Then
            listaNodos = treeCnaes.Nodes
        Else
            BuscarNodo(nombreNodoPadre, nivel - 1, If(_ultimoNodoArbol.Parent Is Nothing, treeCnaes.Nodes, _ultimoNodoArbol.Parent.Nodes), nodoEncontrado)
            listaNodos = nodoEncontrado.Nodes
        End If

        ' A sibling with the same text and level is reused, so rows that share a prefix share
        ' those nodes, and a repeated leaf keeps its first code. A group node with an empty Tag
        ' takes the code of a later row that ends on its name.
        For Each nodoBusqueda In listaNodos
            If nodoBusqueda.Text = nombreNodo AndAlso nodoBusqueda.Level = nivel Then
                If codigo <> String.Empty AndAlso DirectCast(nodoBusqueda.Tag, String) = String.Empty Then
                    nodoBusqueda.Tag = codigo
                    nodoBusqueda.ImageIndex = 1
                    nodoBusqueda.SelectedImageIndex = 1
                End If
                _ultimoNodoArbol = nodoBusqueda
                Exit Sub
            End If
        Next

        Dim numIcono As Integer
        ' Icon 0 marks a group node and icon 1 a selectable code, the same switch applied when a
        ' group node later receives a code.
        If codigo = String.Empty Then
            numIcono = 0
        Else
            numIcono = 1
        End If
        nodoBusqueda = listaNodos.Add(nombreNodo, nombreNodo, numIcono, numIcono)
        nodoBusqueda.Tag = codigo
        _ultimoNodoArbol = nodoBusqueda
    End Sub

    Private Sub BuscarNodo(ByVal nombreNodo As String, ByVal nivel As Integer, _
                           ByVal listaNodos As TreeNodeCollection, ByRef nodoEncontrado As TreeNode)

        If listaNodos IsNot Nothing Then
            ' Depth-first search that compares each node by text and level, then searches its
            ' children. nodoEncontrado keeps its incoming value when nothing matches.
            For Each nodo As TreeNode In listaNodos
                If nodo.Text = nombreNodo AndAlso nodo.Level = nivel Then
                    nodoEncontrado = nodo
                    Exit Sub
                Else
                    'Buscamos en sus hijos (recursivamente.
                    BuscarNodo(nombreNodo, nivel, nodo.Nodes, nodoEncontrado)
                End If
            Next
        End If
    End Sub

End Class
