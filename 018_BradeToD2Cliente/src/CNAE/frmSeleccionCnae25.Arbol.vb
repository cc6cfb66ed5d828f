' A dialog for choosing a CNAE code from a tree. On load it reads the current code and description
' from Globales.DepositoActual and builds the tree from the lines returned by
' clsCnaes25.DameListaCnaes. It then selects the leaf whose key matches the current code, or
' clears both fields if none does. Group nodes carry an empty key and Tag, while leaves carry
' their code, so only leaves update the fields when clicked. After an OK result, the caller reads
' the choice through Codigo and Descripcion.
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles
Imports BradeTo.D2.Utiles

Namespace CNAE
Public Class frmSeleccionCnae25

   Public Sub New()

      ' Llamada necesaria para el Diseñador.
      InitializeComponent()


    End Sub

#Region " Propiedades Calculadas "

   Public ReadOnly Property Codigo() As String
      Get
         Return Me.txtCodigo.Text
      End Get
   End Property

   Public ReadOnly Property Descripcion() As String
      Get
         Return Me.txtDescripcion.Text
      End Get
   End Property

#End Region

#Region " Eventos "

   Private Sub frmSeleccionCnae25_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.Text = My.Resources.Textos.frmSeleccionCnae25_Text
      Me.lblInfo.Text = My.Resources.Textos.frmSeleccionCnae25_lblInfo_Text
      Me.lblUrl.Text = My.Resources.Textos.frmSeleccionCnae25_lblUrl_Text

      Dim NodoSeleccionado As TreeNode

      ' A numeric value loses its leading zeros through CInt, so "0111" becomes "111". The lookup
      ' below matches node keys exactly, so this form must equal the code text used in the list.
      Me.txtCodigo.Text = Globales.DepositoActual("C2014")
      If IsNumeric(Me.txtCodigo.Text) Then
         Me.txtCodigo.Text = CInt(Me.txtCodigo.Text).ToString
      End If

      Me.RellenarArbolCnaes()

      ' Buscamos el CNAE en el árbol
      NodoSeleccionado = Me.BuscarNodoPorCNAE(Me.txtCodigo.Text)

      If NodoSeleccionado IsNot Nothing Then
         ' Establecemos el nodo seleccionado
         Me.treeCnaes.SelectedNode = NodoSeleccionado
      Else
         ' An unknown code is dropped rather than left without a matching node.
         Me.txtCodigo.Text = ""
      End If

      Me.txtDescripcion.ReadOnly = True
      If NodoSeleccionado IsNot Nothing Then
         Me.txtDescripcion.Text = Globales.DepositoActual("C2009")
      Else
         Me.txtDescripcion.Text = ""
      End If
   End Sub

   Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
      ' DialogResult is set before closing, so ShowDialog returns OK and the caller knows to read
      ' Codigo and Descripcion.
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
   End Sub

   Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub treeCnaes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeCnaes.AfterSelect
      ' Group nodes have an empty Tag, so selecting one leaves the code and description unchanged.
      If Me.treeCnaes.SelectedNode IsNot Nothing AndAlso CType(Me.treeCnaes.SelectedNode.Tag, String) <> String.Empty Then
         Me.txtCodigo.Text = CType(Me.treeCnaes.SelectedNode.Tag, String)
         ' The code is zero-padded to four digits for the lookup, so "111" is looked up as "0111".
         Me.txtDescripcion.Text = clsCnaes25.DameDescripcion(Me.txtCodigo.Text.PadLeft(4, "0"c), Constantes.EjercicioAplicacion)
         Me.txtDescripcion.Text = clsCnaes25.TransformarDescripcion(Me.txtDescripcion.Text) ' INC_87243
      End If
   End Sub

#End Region

#Region " Métodos Privados "

   Private Sub RellenarArbolCnaes()
      Dim codigoAgrupacion As String
      Dim nodoAgrupacion As String
      Dim nodoAgrupacionPadre As String
      Dim agrupacionesCNAE As String()
      Dim pos As Integer
      Dim descripcion As String()
      Dim lineaCnae As String

      For Each lineaCnae In clsCnaes25.DameListaCnaes(Constantes.EjercicioAplicacion)
         ' Each line is read as "code - level|level|...|leaf". The code is the text before the
         ' first hyphen; hyphens after it belong to the path.
         agrupacionesCNAE = lineaCnae.Split(New Char() {"-"c}, 2)
         codigoAgrupacion = agrupacionesCNAE(0).Trim
         descripcion = agrupacionesCNAE(1).Split("|"c)

         ' pos is the tree level of each path segment. For "0111 - A|01|Cultivo", "A" goes at
         ' level 0, "01" at level 1 under "A", and "Cultivo" at level 2 under "01" with key
         ' "0111".
         pos = 0
         nodoAgrupacionPadre = String.Empty
         For i As Integer = 0 To descripcion.Length - 1
            nodoAgrupacion = descripcion(i).Trim
            If i = descripcion.Length - 1 Then
               Me.InsertaNodoArbol(nodoAgrupacion, nodoAgrupacionPadre, pos, codigoAgrupacion)
            Else
               Me.InsertaNodoArbol(nodoAgrupacion, nodoAgrupacionPadre, pos, String.Empty)
            End If
            nodoAgrupacionPadre = nodoAgrupacion
            pos += 1
         Next
      Next
   End Sub

   Private Sub InsertaNodoArbol(ByVal nombreNodo As String, ByVal nombreNodoPadre As String, ByVal nivel As Integer, ByVal codigo As String)
      Dim nodoPadre As TreeNode = Nothing
      Dim nodoEncontrado As TreeNode
      Dim coleccionNodos As TreeNodeCollection
      Dim imagenIndex As Integer

      If nombreNodoPadre = String.Empty Then
         coleccionNodos = Me.treeCnaes.Nodes
      Else
         ' The parent is found by text and level anywhere in the tree, not by following this
         ' line's own path. Identical names at the same level therefore share one parent node.
         Me.BuscarNodo(nombreNodoPadre, nivel - 1, Me.treeCnaes.Nodes, nodoPadre)
         coleccionNodos = nodoPadre.Nodes
      End If

      ' Comprobamos si ya existe el nodo
      For Each nodoEncontrado In coleccionNodos
         ' Lines with a common prefix reuse the group nodes that earlier lines already created.
         If nodoEncontrado.Text = nombreNodo AndAlso nodoEncontrado.Level = nivel Then
            ' Ya está insertado el nodo en el árbol
            Return
         End If
      Next

      If codigo = String.Empty Then
         imagenIndex = 0
      Else
         imagenIndex = 1
      End If

      ' The code becomes the node's key (Name), which is what Find in BuscarNodoPorCNAE matches.
      ' Image 0 marks groups and image 1 marks leaves.
      nodoEncontrado = coleccionNodos.Add(codigo, nombreNodo, imagenIndex, imagenIndex)
      nodoEncontrado.Tag = codigo
   End Sub

   ''' <summary>
   ''' The result comes back through the ByRef argument. It stays as passed in, Nothing from
   ''' InsertaNodoArbol, when no node matches.
   ''' </summary>
   Private Sub BuscarNodo(ByVal nombreNodo As String, ByVal nivel As Integer, ByVal listaNodos As TreeNodeCollection, ByRef nodoEncontrado As TreeNode)
      Dim nodoEvaluado As TreeNode

      If listaNodos IsNot Nothing Then
         For Each nodoEvaluado In listaNodos
            If nodoEvaluado.Text = nombreNodo AndAlso nodoEvaluado.Level = nivel Then
               nodoEncontrado = nodoEvaluado
               Return
            End If
            Me.BuscarNodo(nombreNodo, nivel, nodoEvaluado.Nodes, nodoEncontrado)
         Next
      End If
   End Sub

   Private Function BuscarNodoPorCNAE(ByVal codigo As String) As TreeNode
      Dim nodos As TreeNode()

      ' Group nodes have empty keys, so an empty code must not be searched for.
      If String.IsNullOrEmpty(codigo) Then
         Return Nothing
      End If

      ' Searches every level and takes the first node whose key equals the code.
      nodos = Me.treeCnaes.Nodes.Find(codigo, True)

      If nodos.Length > 0 Then
         Return nodos(0)
      Else
         Return Nothing
      End If
   End Function

   Private Sub lblUrl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblUrl.LinkClicked
      lblUrl.LinkVisited = True
      ' The label text itself is handed to the shell as the address to open.
      System.Diagnostics.Process.Start(lblUrl.Text)
   End Sub

#End Region

End Class
End Namespace
