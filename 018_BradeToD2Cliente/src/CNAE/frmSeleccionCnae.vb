' Dialog for choosing a CNAE code from a tree, whose chosen code and description are read back
' through the read-only properties after it closes with OK. On load it takes the current code and
' description from DepositoActual and builds the tree from "code - name|name|..." entries, where
' only the last name in each path carries the code. It then selects the node whose key matches the
' code, and clears the code if none does. Choosing a coded node fills in the code and looks up its
' description.
Imports BradeTo.D2.Utiles

Namespace CNAE
Public Class frmSeleccionCnae

    Public ReadOnly Property codigo() As String
        Get
            Return Me.txtCodigo.Text
        End Get
    End Property

    Public ReadOnly Property descripcion() As String
        Get
            Return Me.txtDescripcion.Text
        End Get
    End Property

    Private Sub frmSeleccionCnae_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtCodigo.Text = DepositoActual("C2001")
        ' CInt drops leading zeros, so "0111" becomes "111"; AfterSelect pads codes back to four
        ' digits before looking up the description.
        If IsNumeric(Me.txtCodigo.Text) Then Me.txtCodigo.Text = CInt(Me.txtCodigo.Text).ToString

        RellenarArbolCnaes()

        ' Only nodes built from the last name in an entry have a non-empty key, so only those can
        ' match here.
        Dim nodoSeleccionado As TreeNode = BuscarNodoPorCNAE(Me.txtCodigo.Text)
        If nodoSeleccionado IsNot Nothing Then
            Me.treeCnaes.SelectedNode = nodoSeleccionado
        Else
            Me.txtCodigo.Text = ""
        End If
        MarcaCasillasCnaeAB(DepositoActual, Me.treeCnaes, 1)

        Me.txtDescripcion.Text = DepositoActual("C2009")
        ' From 2025 on the description can only be changed by choosing a node in the tree.
        If BradeTo.D2.Utiles.Constantes.EjercicioAplicacion >= 2025 Then
            Me.txtDescripcion.ReadOnly = True
        Else
            Me.txtDescripcion.ReadOnly = False
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub treeCnaes_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeCnaes.AfterSelect
        ' Intermediate nodes have an empty Tag, so choosing one leaves the code and description as
        ' they were.
        If Me.treeCnaes.SelectedNode Is Nothing OrElse CType(Me.treeCnaes.SelectedNode.Tag, String) = String.Empty Then Exit Sub

        Me.txtCodigo.Text = CType(Me.treeCnaes.SelectedNode.Tag, String)
        Me.txtDescripcion.Text = clsCnaes.DameDescripcion(Me.txtCodigo.Text.PadLeft(4, "0"c), Constantes.EjercicioAplicacion)
        Me.txtDescripcion.Text = clsCnaes.TransformarDescripcion(Me.txtDescripcion.Text)
    End Sub

    Private Sub RellenarArbolCnaes()
        For Each codigoCnae As String In clsCnaes.DameListaCnaes(DepositoActual.IdInstCuest.COD_EJERCICIO_METADATOS)
            ' The split stops at the first hyphen, so hyphens inside names survive. For example,
            ' "111 - A|01|Crops" gives code "111" and three levels, and only "Crops" gets the
            ' code.
            Dim valor As String() = codigoCnae.Split(New Char() {"-"c}, 2)
            Dim codigo As String = valor(0).Trim()
            Dim listaLineas As String() = valor(1).Split("|"c)
            Dim nombreNodoPadre As String
            Dim nombreNodo As String
            Dim nivelNodo As Integer = 0
            nombreNodoPadre = String.Empty

            For i As Integer = 0 To listaLineas.Length - 1
                nombreNodo = listaLineas(i).Trim()

                If i = listaLineas.Length - 1 Then
                    InsertaNodoArbol(nombreNodo, nombreNodoPadre, nivelNodo, codigo)
                Else
                    InsertaNodoArbol(nombreNodo, nombreNodoPadre, nivelNodo, String.Empty)
                End If

                ' Each name becomes the parent of the next one, one level deeper.
                nombreNodoPadre = nombreNodo
                nivelNodo += 1
            Next
        Next
    End Sub

    Private Sub InsertaNodoArbol(ByVal nombreNodo As String, ByVal nombreNodoPadre As String, ByVal nivel As Integer, ByVal codigo As String)
        Dim nodoPadre As TreeNode = Nothing
        Dim nodoAux As TreeNode
        Dim colNodos As TreeNodeCollection

        ' Recuperar el nodo padre.
        If nombreNodoPadre = String.Empty Then
            colNodos = Me.treeCnaes.Nodes
        Else
            ' The parent is matched only by its text and level anywhere in the tree, so paths that
            ' share a name at the same depth hang under the same node.
            BuscarNodo(nombreNodoPadre, nivel - 1, Me.treeCnaes.Nodes, nodoPadre)
            colNodos = nodoPadre.Nodes
        End If


        ' Comprobar si el nodo ya existe.
        For Each nodoAux In colNodos
            ' Shared prefixes create only one node. If the last name already exists at this level,
            ' the method exits and its code is not stored.
            If nodoAux.Text = nombreNodo AndAlso nodoAux.Level = nivel Then Exit Sub
        Next

        Dim valor As Integer
        ' Image index 0 marks grouping nodes and 1 marks coded nodes.
        If codigo = String.Empty Then
            valor = 0
        Else
            valor = 1
        End If

        ' The code becomes the node key, which is what Nodes.Find searches in BuscarNodoPorCNAE.
        nodoAux = colNodos.Add(codigo, nombreNodo, valor, valor)
        nodoAux.Tag = codigo
    End Sub

    ''' <summary>
    ''' Searches depth-first through every descendant. nodoEncontrado is left untouched when no node
    ''' matches.
    ''' </summary>
    Private Sub BuscarNodo(ByVal nombreNodo As String, ByVal nivel As Integer, ByVal listaNodos As TreeNodeCollection, ByRef nodoEncontrado As TreeNode)
        If listaNodos Is Nothing Then Exit Sub

        For Each nodoAux As TreeNode In listaNodos
            If nodoAux.Text = nombreNodo AndAlso nodoAux.Level = nivel Then
                nodoEncontrado = nodoAux
                Exit Sub
            Else
                BuscarNodo(nombreNodo, nivel, nodoAux.Nodes, nodoEncontrado)
            End If
        Next
    End Sub

    Private Function BuscarNodoPorCNAE(ByVal codigo As String) As TreeNode
        Dim nodoEncontrado As TreeNode
        ' Searches every level by key and takes the first match.
        Dim listaNodos As TreeNode() = treeCnaes.Nodes.Find(codigo, True)

        If listaNodos.Length > 0 Then
            nodoEncontrado = listaNodos(0)
        Else
            nodoEncontrado = Nothing
        End If

        Return nodoEncontrado
    End Function
End Class
End Namespace
