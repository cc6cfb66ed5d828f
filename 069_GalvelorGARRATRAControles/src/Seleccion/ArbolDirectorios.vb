' Hosts a TreeView of folders in which each node carries a case-insensitive set of keys, under a
' root node created in the constructor that the menu handlers never delete or rename. Users
' select, create, rename and delete folders through mouse and menu handlers. Arbol_AfterLabelEdit
' validates label edits and reports the resulting path through NodoEditado, while each selection
' raises NodoSeleccionado unless that event is disabled. Callers attach keys to the selected
' folder with CargarClaves and remove them with EliminarClaves. Through IPersistente,
' ObtenerConfig writes the structure, the expanded folders and the selection to XML, and
' AplicarConfig rebuilds them in that order; Option Compare Text makes the = matches on folder
' names ignore case.
Option Compare Text

Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.ComponentModel
Imports System.Xml

Namespace Seleccion
<ToolboxItem(True)> _
Public Class ArbolDirectorios
	Implements IPersistente
	''' <summary>
	''' Current root text, kept in step with Arbol.Nodes(0) by the TextoNodoRaiz setter.
	''' </summary>
	Private ccTextoNodoRaiz As String
	''' <summary>
	''' Default label given to folders created by mnCrear_Click.
	''' </summary>
	Private ccTextoNuevoNodo As String
	''' <summary>
	''' Read only in Arbol_AfterSelect; when False, selection still changes but NodoSeleccionado is
	''' not raised.
	''' </summary>
	Private bEventoNodoSeleccionadoHabilitado As Boolean
	Private mPersistente As clsPersistente
	''' <summary>
	''' New folder from mnCrear_Click whose first label edit has not yet been accepted;
	''' Arbol_AfterLabelEdit treats an unchanged edit of it as accepting the default name and clears
	''' it on success.
	''' </summary>
	Private ndPendiente As Nodo

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		bEventoNodoSeleccionadoHabilitado = True
		'Add any initialization after the InitializeComponent() call
		ccTextoNodoRaiz = My.Resources.InfoArbolDirNodoRaiz
		ccTextoNuevoNodo = My.Resources.InfoArbolDirNuevaCarpeta

		' The root must exist, because XMLNodos, XMLNodosAbiertos, the loaders and SeleccionarNodo
		' all address Arbol.Nodes(0) directly.
		Arbol.Nodes.Add(New Nodo(ccTextoNodoRaiz))

	End Sub

	Public Event NodoSeleccionado As EventHandler(Of ArbolDirectoriosEventArgs)
	Public Event NodoEditado As EventHandler(Of NodoEditadoEventArgs)


	<DefaultValue(GetType(TreeNode), Nothing)> _
	Public Property SelectedNode() As TreeNode
		Get
			Return Arbol.SelectedNode
		End Get
		Set(ByVal Value As System.Windows.Forms.TreeNode)
			Arbol.SelectedNode = Value
		End Set
	End Property
	'Esta propiedad se utiliza para no lanzar el evento
	'NodoSeleccionado cuando se marca un nodo desde código
	<DefaultValue(True)> _
	Public Property EventoNodoSeleccionadoHabilitado() As Boolean
		Get
			Return bEventoNodoSeleccionadoHabilitado
		End Get
		Set(ByVal Value As Boolean)
			bEventoNodoSeleccionadoHabilitado = Value
		End Set
	End Property

	<DefaultValue(True)> _
	Public Property ShowLines() As Boolean
		Get
			Return Arbol.ShowLines
		End Get
		Set(ByVal Value As Boolean)
			Arbol.ShowLines = Value
		End Set
	End Property
	<DefaultValue(False)> _
	Public Property ShowRootLines() As Boolean
		Get
			Return Arbol.ShowRootLines
		End Get
		Set(ByVal Value As Boolean)
			Arbol.ShowRootLines = Value
		End Set
	End Property
	<DefaultValue(True)> _
	Public Property ShowPlusMinus() As Boolean
		Get
			Return Arbol.ShowPlusMinus
		End Get
		Set(ByVal Value As Boolean)
			Arbol.ShowPlusMinus = Value
		End Set
	End Property
	<DefaultValue(False)> _
	Public Property Sorted() As Boolean
		Get
			Return Arbol.Sorted
		End Get
		Set(ByVal Value As Boolean)
			Arbol.Sorted = Value
		End Set
	End Property
	''' <summary>
	''' DefaultValue only tells the designer which value it need not serialize; the starting text
	''' actually comes from resources in the constructor.
	''' </summary>
	<DefaultValue("Nodo Raíz")> _
	Public Property TextoNodoRaiz() As String
		Get
			Return ccTextoNodoRaiz
		End Get
		Set(ByVal Value As String)
			ccTextoNodoRaiz = Value
			'Los permisos no contemplan el primer nodo, cambiamos el valor asignado originalmente
			'en el constructor por el que se le asigna por la propiedad
			If Arbol.GetNodeCount(False) > 0 Then Arbol.Nodes(0).Text = ccTextoNodoRaiz
		End Set
	End Property

	<DefaultValue("Nueva Carpeta")> _
	Public Property TextoNuevoNodo() As String
		Get
			Return ccTextoNuevoNodo
		End Get
		Set(ByVal Value As String)
			ccTextoNuevoNodo = Value
		End Set
	End Property

	''' <summary>
	''' Returns the selected node's own key collection, so changes made through it alter that node
	''' and what ObtenerConfig writes; returns Nothing when no node is selected.
	''' </summary>
	Public ReadOnly Property ClavesSeleccionadas() As Collection
		Get
			If SelectedNode Is Nothing Then
				Return Nothing
			Else
				Return CType(SelectedNode, Nodo).colClaves
			End If
		End Get
	End Property

	Public Function GetNodeAt(ByVal pt As Point) As TreeNode
		Return Arbol.GetNodeAt(pt)
	End Function


#Region "Nodo sobrecargado"
	''' <summary>
	''' Tree node with image index 0, selected-image index 1 and a key collection that is created on
	''' first read, so colClaves never yields Nothing.
	''' </summary>
	Private NotInheritable Class Nodo
		Inherits System.Windows.Forms.TreeNode
		Private clClaves As Collection

		Public Sub New(ByVal ccTextoNodo As String)
			MyBase.New(ccTextoNodo, 0, 1)
		End Sub

		Public ReadOnly Property colClaves() As Collection
			Get
				If clClaves Is Nothing Then clClaves = New Collection
				Return clClaves
			End Get
		End Property
	End Class
#End Region

	''' <summary>
	''' Setting SelectedNode fires AfterSelect, so NodoSeleccionado is raised unless
	''' EventoNodoSeleccionadoHabilitado is False.
	''' </summary>
	Public Sub MarcarNodoIndice(ByVal eIndice As Integer)
		Arbol.SelectedNode = Arbol.Nodes(eIndice)
	End Sub

	''' <summary>
	''' Removes each given key from the selected folder, matching case-insensitively through Indice
	''' and skipping keys that are absent. Example: with node keys {"A","b"} and input {"B"}, Indice
	''' returns 2 and "b" is removed.
	''' </summary>
	Public Sub EliminarClaves(ByVal clClaves As Collection)
		If Arbol.SelectedNode Is Nothing Then
			Mensaje.MostrarExclamacion(My.Resources.ErrorArbolDirEliminandoClaves, ParentForm)
			Exit Sub
		End If

		Dim nd As Nodo = Arbol.SelectedNode
		Dim e As Integer
		For Each clave As Object In clClaves
			e = Indice(clave, nd.colClaves)
			If e > 0 Then
				nd.colClaves.Remove(e)
			End If
		Next
	End Sub
	''' <summary>
	''' Adds each given key not already on the selected folder, ignoring case. Each key is added
	''' before the next one is checked, so the input {"x","X"} adds only "x".
	''' </summary>
	Public Sub CargarClaves(ByVal clClaves As Collection)
		If Arbol.SelectedNode Is Nothing Then
			Mensaje.MostrarExclamacion(My.Resources.ErrorArbolDirAsignandoClaves, ParentForm)
			Exit Sub
		End If

		Dim nd As Nodo = Arbol.SelectedNode
		For Each clave As Object In clClaves
			If Indice(clave, nd.colClaves) = 0 Then
				nd.colClaves.Add(clave)
			End If
		Next
	End Sub
	''' <summary>
	''' Shows a wait cursor while NodoSeleccionado handlers run. Their exceptions are displayed
	''' through Mensaje.MostrarError instead of propagating, and Finally restores the previous
	''' cursor in either case.
	''' </summary>
	Private Sub Arbol_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Arbol.AfterSelect
		Dim crInicial As Cursor = ParentForm.Cursor

		Try
			ParentForm.Cursor = Cursors.WaitCursor

			If EventoNodoSeleccionadoHabilitado Then
				' Where is always empty here, so subscribers read the selection from SelectedNode
				' or ClavesSeleccionadas.
				RaiseEvent NodoSeleccionado(Me, New ArbolDirectoriosEventArgs(""))
			End If
		Catch ex As Exception
			Mensaje.MostrarError(ex, Me)
		Finally
			ParentForm.Cursor = crInicial
		End Try

	End Sub

	Private Sub mnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnEliminar.Click
		' A node with no parent is the root, which cannot be deleted.
		If Arbol.SelectedNode.Parent Is Nothing Then
			Mensaje.MostrarExclamacion(My.Resources.ErrorArbolDirEliminarCarpeta, ParentForm)
			Exit Sub
		End If

		If Mensaje.MostrarPregunta(My.Resources.PregArbolDirEliminarCarpetas, My.Resources.InfoMensajeAtencion, Mensaje.Respuesta.Si, False, ParentForm) = Mensaje.Respuesta.Si Then
			' Removing the node also drops its descendants and their keys.
			Arbol.Nodes.Remove(Arbol.SelectedNode)
		End If
	End Sub

	''' <summary>
	''' Selects the node under the pointer for any mouse button, so a context menu opened by
	''' right-click acts on the clicked node; a click on empty space keeps the current selection.
	''' </summary>
	Private Sub Arbol_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Arbol.MouseDown
		Dim nd As TreeNode
		nd = Arbol.GetNodeAt(e.X, e.Y)
		If Not (nd Is Nothing) Then
			Arbol.SelectedNode = nd
		End If
	End Sub

	Private Sub mnCrear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCrear.Click
		If Not Arbol.SelectedNode Is Nothing Then
			Dim ndNuevo As New Nodo(ccTextoNuevoNodo)
			Arbol.SelectedNode.Nodes.Add(ndNuevo)
			' Set after the selection moves, as that can end a pending edit of the previous new folder.
			Arbol.SelectedNode = ndNuevo
			ndPendiente = ndNuevo
			' BeginEdit has no effect unless LabelEdit is True; Arbol_AfterLabelEdit sets it back
			' to False once a name is accepted.
			Arbol.LabelEdit = True
			If Not Arbol.SelectedNode.IsEditing Then Arbol.SelectedNode.BeginEdit()
		End If
	End Sub


	Private Sub mnRenombrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnRenombrar.Click
		' The root cannot be renamed, and the empty branch simply ignores the command.
		If Arbol.SelectedNode.Parent Is Nothing Then
		Else
			Arbol.LabelEdit = True
			If Not Arbol.SelectedNode.IsEditing Then Arbol.SelectedNode.BeginEdit()
		End If
	End Sub


	''' <summary>
	''' e.Label is Nothing when the edit ended with no change, and nothing is done then, except for
	''' a folder just created from the menu, whose current name is taken as the label.
	''' </summary>
	Private Sub Arbol_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles Arbol.AfterLabelEdit
		Dim ccEtiqueta As String = e.Label
		' For the pending new folder, an edit with no change is validated as if its default name
		' had been typed, so the folder still goes through the duplicate check and raises
		' NodoEditado.
		If ccEtiqueta Is Nothing AndAlso e.Node Is ndPendiente Then ccEtiqueta = e.Node.Text
		If Not (ccEtiqueta Is Nothing) Then
			If e.Node.Parent Is Nothing Then
				'Operación no permitida
				e.CancelEdit = True
				Arbol.LabelEdit = False
				Exit Sub
			End If

			If ccEtiqueta.Length = 0 Then
				Mensaje.MostrarExclamacion(My.Resources.ErrorArbolDirTextoVacio, ParentForm)
				' Cancelling reverts the text, and BeginEdit reopens the editor so the user must
				' supply a valid name.
				e.CancelEdit = True
				e.Node.BeginEdit()
				Exit Sub
			End If

			' CChar keeps only the first character of PathSeparator, and that character is refused
			' in names.
			If ccEtiqueta.IndexOfAny(New Char() {CChar(Arbol.PathSeparator)}) = -1 Then
				' Example: a new folder "Nueva Carpeta" created beside an existing "nueva carpeta"
				' matches that sibling, so the user is asked for another name.
				If TieneHermanosIguales(e.Node, ccEtiqueta, If(e.Label Is Nothing, e.Node, Nothing)) Then
					Mensaje.MostrarExclamacion(My.Resources.ErrorArbolDirNombreRepetido, ParentForm)
					e.CancelEdit = True
					e.Node.BeginEdit()
					Exit Sub
				End If
				' During AfterLabelEdit, e.Node.Text still holds the old text, which is why the
				' path below is built from the parent's path plus ccEtiqueta rather than from
				' e.Node.FullPath.
				e.Node.EndEdit(False)
				Arbol.LabelEdit = False
				ndPendiente = Nothing
				' Example with separator "\": under root "Raíz" and parent "A", the label "Docs"
				' gives "Raíz\A\Docs".
				RaiseEvent NodoEditado(Me, New NodoEditadoEventArgs(e.Node.Parent.FullPath & Arbol.PathSeparator & ccEtiqueta))
			Else
				Mensaje.MostrarExclamacion(String.Format(My.Resources.ErrorArbolDirCaracterInvalido, Arbol.PathSeparator), ParentForm)
				e.CancelEdit = True
				e.Node.BeginEdit()
			End If
		End If

	End Sub

	<Browsable(False)> _
	Public ReadOnly Property Persistencia() As clsPersistente Implements IPersistente.Persistencia
		Get
			' Created on first access and reused afterwards.
			If mPersistente Is Nothing Then
				mPersistente = New clsPersistente(Me)
			End If
			Return mPersistente
		End Get
	End Property

#Region "XML"
	''' <summary>
	''' Returns nested NodoSeleccionado elements running from the root down to the selected node,
	''' each carrying its node's text in "nombre", or Nothing when no node is selected.
	''' </summary>
	Public Function XMLNodoSeleccionado(ByVal xmlAsistente As XMLConfig) As XMLNode
		Dim ndAct As Nodo = Arbol.SelectedNode
		If Not ndAct Is Nothing Then
			XMLNodoSeleccionado = xmlAsistente.CrearNodo("NodoSeleccionado")
			xmlAsistente.GestionarAtributo(XMLNodoSeleccionado, "nombre", ndAct.Text)
			If Not ndAct.Parent Is Nothing Then
				' Each pass names the current outermost element after ndAct, wraps it in a new
				' element and climbs one level, so the first pass rewrites the selected node's
				' name unchanged.
				While Not (ndAct.Parent Is Nothing)
					Dim xmlN As XMLNode = xmlAsistente.CrearNodo("NodoSeleccionado")
					xmlAsistente.GestionarAtributo(XMLNodoSeleccionado, "nombre", ndAct.Text)
					xmlN.AppendChild(XMLNodoSeleccionado)
					XMLNodoSeleccionado = xmlN
					ndAct = ndAct.Parent
				End While
				Dim n As XMLNode = xmlAsistente.CrearNodo("NodoSeleccionado")
				' After the loop ndAct is the root, so the outermost element takes the root's
				' name. Example: with B selected in Raíz > A > B, the returned element is Raíz
				' containing A containing B.
				xmlAsistente.GestionarAtributo(XMLNodoSeleccionado, "nombre", ndAct.Text)
				n.AppendChild(XMLNodoSeleccionado)
			End If
		Else
			XMLNodoSeleccionado = Nothing
		End If

	End Function
	''' <summary>
	''' Order matters, because nodes must exist before they can be expanded or selected; a Nothing
	''' config leaves the tree as it is.
	''' </summary>
	Public Sub AplicarConfig(ByVal Config As XmlDocument) Implements IPersistente.AplicarConfig
		If Not Config Is Nothing Then
			CrearArbol(Config)
			AbrirNodos(Config)
			SeleccionarNodo(Config)
		End If
	End Sub

	''' <summary>
	''' Compares the current state with Config one section at a time and returns True at the first
	''' difference.
	''' </summary>
	Public Function Modificado(ByVal Config As XmlDocument) As Boolean Implements IPersistente.Modificado
		Dim asistente As New XMLConfigArbol(Config)
		If asistente.Modificado(XMLNodosAbiertos(asistente)) Then
			Return True
		ElseIf asistente.Modificado(XMLNodos(asistente)) Then
			Return True
		ElseIf asistente.Modificado(XMLNodoSeleccionado(asistente)) Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Builds a new document holding the structure with its keys, the expanded folders and the
	''' selection.
	''' </summary>
	Public Overridable Function ObtenerConfig() As XmlDocument Implements IPersistente.ObtenerConfig
		Dim asistente As New XMLConfigArbol
		asistente.InsertarNodos(XMLNodos(asistente))
		asistente.InsertarNodosAbiertos(XMLNodosAbiertos(asistente))
		asistente.InsertarNodoSeleccionado(XMLNodoSeleccionado(asistente))
		Return asistente.DocumentoXML
	End Function

#End Region

#Region " Funciones internas"
	''' <summary>
	''' Linear 1-based search over upper-cased string forms, so "abc" matches "ABC" and 1 matches
	''' "1"; a result of 0 means not found.
	''' </summary>
	Private Shared Function Indice(ByVal obClave As Object, ByVal clColeccion As Collection) As Integer
		For e As Integer = 1 To clColeccion.Count
			If clColeccion.Item(e).ToString.ToUpper = obClave.ToString.ToUpper Then
				Return e
			End If
		Next
		Return 0
	End Function

	''' <summary>
	''' The edited node is among the siblings checked, unless it is given as ndExcluido. A label
	''' equal to its own current text, ignoring case and outer spaces, otherwise counts as repeated.
	''' </summary>
	Private Shared Function TieneHermanosIguales(ByVal ndNodo As Nodo, ByVal ccTexto As String, Optional ByVal ndExcluido As TreeNode = Nothing) As Boolean
		' Requires ndNodo to have a parent; the only caller rejects the root first.
		For Each nd As Nodo In ndNodo.Parent.Nodes
			If nd IsNot ndExcluido AndAlso nd.Text.ToUpper.Trim = ccTexto.ToUpper.Trim Then
				Return True
			End If
		Next
		Return False
	End Function

	Private Sub SeleccionarNodo(ByVal xmlDoc As xmlDocument)
		Dim xmlNodo As XMLNode
		' Finds the first NodoSeleccionado in document order, which is the outermost one and
		' stands for the root; without one, the root is selected.
		xmlNodo = xmlDoc.SelectSingleNode("//NodoSeleccionado")
		If Not xmlNodo Is Nothing Then
			RecSeleccionaNodo(xmlNodo, Nothing)
		Else
			Arbol.SelectedNode = Arbol.Nodes(0)
		End If

	End Sub

	Private Sub AbrirNodos(ByVal xmlDoc As xmlDocument)
		Dim xmlNodo As xmlNode
		xmlNodo = xmlDoc.SelectSingleNode("//NodosAbiertos")
		If Not xmlNodo Is Nothing Then
			RecAbreNodos(xmlNodo, Nothing)
		End If
	End Sub

	''' <summary>
	''' Expands the root for the first named level and, at deeper levels, the child whose text
	''' matches "nombre", then recurses with that node as parent.
	''' </summary>
	Private Sub RecAbreNodos(ByVal xmlNodo As XMLNode, ByVal ndPadre As Nodo)
		Dim ndNuevo As Nodo = Nothing
		If Not xmlNodo.Attributes("nombre") Is Nothing Then
			' The NodosAbiertos container has no nombre, so ndNuevo stays Nothing and its children
			' reach this branch with ndPadre Nothing.
			If ndPadre Is Nothing Then ' es el primer nivel
				ndNuevo = Arbol.Nodes(0)
				ndNuevo.Expand()
			Else
				For Each ndNuevo In ndPadre.Nodes
					If ndNuevo.Text = xmlNodo.Attributes("nombre").Value Then
						ndNuevo.Expand()
						Exit For
					End If
				Next
			End If
		End If
		For Each xNodo As xmlNode In xmlNodo.ChildNodes
			RecAbreNodos(xNodo, ndNuevo)
		Next
	End Sub

	''' <summary>
	''' Follows the same walk as RecAbreNodos but also selects each matched node, so the deepest
	''' match ends up selected and each step can raise NodoSeleccionado.
	''' </summary>
	Private Sub RecSeleccionaNodo(ByVal xmlNodo As XMLNode, ByVal ndPadre As Nodo)
		Dim ndNuevo As Nodo = Nothing
		If Not xmlNodo.Attributes("nombre") Is Nothing Then
			If ndPadre Is Nothing Then ' es el primer nivel
				ndNuevo = Arbol.Nodes(0)
				ndNuevo.Expand()
				Arbol.SelectedNode = ndNuevo
			Else
				For Each ndNuevo In ndPadre.Nodes
					If ndNuevo.Text = xmlNodo.Attributes("nombre").Value Then
						ndNuevo.Expand()
						Arbol.SelectedNode = ndNuevo
						Exit For
					End If
				Next
			End If
		End If
		For Each xNodo As xmlNode In xmlNodo.ChildNodes
			RecSeleccionaNodo(xNodo, ndNuevo)
		Next
	End Sub

	Private Sub CrearArbol(ByVal xmlDoc As xmlDocument)
		' The tree stays hidden while nodes are added and is shown again afterwards.
		Arbol.Visible = False
		Dim xmlNodo As xmlNode
		xmlNodo = xmlDoc.SelectSingleNode("//Nodos")
		If Not xmlNodo Is Nothing Then
			RecCargaNodos(xmlNodo, Nothing)
		End If
		Arbol.Visible = True
	End Sub
	''' <summary>
	''' The first named Nodo reuses the existing root and keeps its current text, while deeper Nodo
	''' elements become new children; keys come from grandchildren carrying "valor" and are added
	''' without a duplicate check.
	''' </summary>
	Private Sub RecCargaNodos(ByVal xmlNodo As XMLNode, ByVal ndPadre As Nodo)
		Dim xNodo As XMLNode
		Dim ndNuevo As Nodo
		If Not xmlNodo.Attributes("nombre") Is Nothing Then

			If ndPadre Is Nothing Then ' es el primer nivel
				ndNuevo = Arbol.Nodes(0)
			Else
				ndNuevo = New Nodo(xmlNodo.Attributes("nombre").Value)
				ndPadre.Nodes.Add(ndNuevo)
			End If
			For Each xNodoClaves As XMLNode In xmlNodo.ChildNodes
				'cabezales de archivo
				If xNodoClaves.ChildNodes.Count > 0 Then
					For Each xNodo In xNodoClaves.ChildNodes
						If Not xNodo.Attributes("valor") Is Nothing Then
							ndNuevo.colClaves.Add(xNodo.Attributes("valor").Value)
						End If
					Next
				End If
			Next
		Else
			ndNuevo = Nothing
		End If

		' Recursing into Claves and Clave elements adds nothing, since neither has a nombre
		' attribute.
		If xmlNodo.ChildNodes.Count > 0 Then
			For Each xNodo In xmlNodo.ChildNodes
				RecCargaNodos(xNodo, ndNuevo)
			Next
		End If
	End Sub

#End Region

#Region "XML"

	''' <summary>
	''' Writes Nodos &gt; root Nodo &gt; nested Nodo elements, the format RecCargaNodos reads back.
	''' </summary>
	Public Function XMLNodos(ByVal xmlAsistente As XMLConfigArbol) As XMLNode
		Dim xmlNodoRaiz As XMLNode = xmlAsistente.CrearNodo("Nodos")

		Dim xmlNodo As XMLNode = xmlAsistente.CrearNodo("Nodo")
		xmlAsistente.GestionarAtributo(xmlNodo, "nombre", Arbol.Nodes(0).Text)

		xmlNodoRaiz.AppendChild(xmlNodo)
		RecLlenarNodos(Arbol.Nodes(0), xmlNodo, xmlAsistente)
		Return xmlNodoRaiz
	End Function
	''' <summary>
	''' Records only expanded nodes whose ancestors are all expanded, so an expanded folder under a
	''' collapsed one is not saved, and a collapsed root leaves the section empty.
	''' </summary>
	Public Function XMLNodosAbiertos(ByVal xmlAsistente As XMLConfigArbol) As xmlNode
		Dim xmlNodoRaiz As XMLNode = xmlAsistente.CrearNodo("NodosAbiertos")
		If Arbol.Nodes(0).IsExpanded Then
			Dim xmlNodo As xmlNode = xmlAsistente.CrearNodo("NodoAbierto")
			xmlAsistente.GestionarAtributo(xmlNodo, "nombre", Arbol.Nodes(0).Text)
			xmlNodoRaiz.AppendChild(xmlNodo)
			RecLlenarNodosAbiertos(Arbol.Nodes(0), xmlNodo, xmlAsistente)
		End If
		Return xmlNodoRaiz

	End Function

	Private Shared Function GestionarClavesNodo(ByVal xmlAsistente As XMLConfigArbol, ByVal clColecc As Collection) As XMLNode
		Dim xmlNodoRaiz As XMLNode = xmlAsistente.CrearNodo("Claves")
		Dim xmlNodo As XMLNode
		For Each clave As Object In clColecc
			xmlNodo = xmlAsistente.CrearNodo("Clave")
			' Keys are written as strings, and RecCargaNodos loads them back as strings.
			xmlAsistente.GestionarAtributo(xmlNodo, "valor", CType(clave, String))
			xmlNodoRaiz.AppendChild(xmlNodo)
		Next
		Return xmlNodoRaiz
	End Function

	''' <summary>
	''' Writes the child Nodo elements first and then, if the node has keys, its Claves element
	''' after them inside the same parent.
	''' </summary>
	Private Sub RecLlenarNodos(ByVal nodoRaiz As TreeNode, ByRef nRaiz As XMLNode, ByVal xmlAsistente As XMLConfigArbol)
		Dim xmlNodo As XMLNode
		Dim clClaves As Collection

		For Each ndHijo As TreeNode In nodoRaiz.Nodes
			xmlNodo = xmlAsistente.CrearNodo("Nodo")
			xmlAsistente.GestionarAtributo(xmlNodo, "nombre", ndHijo.Text)
			nRaiz.AppendChild(xmlNodo)
			RecLlenarNodos(ndHijo, xmlNodo, xmlAsistente)
		Next

		' Reading colClaves creates an empty collection on nodes that had none.
		clClaves = CType(nodoRaiz, Nodo).colClaves
		If clClaves.Count > 0 Then
			nRaiz.AppendChild(GestionarClavesNodo(xmlAsistente, clClaves))
		End If

	End Sub

	''' <summary>
	''' Recursion stops at collapsed nodes, which produces the rule described for XMLNodosAbiertos.
	''' </summary>
	Private Sub RecLlenarNodosAbiertos(ByVal nodoRaiz As TreeNode, ByRef nRaiz As XMLNode, ByVal asistente As XMLConfigArbol)
		Dim xmlNodo As XMLNode
		For Each nd As TreeNode In nodoRaiz.Nodes
			If nd.IsExpanded Then
				xmlNodo = asistente.CrearNodo("NodoAbierto")
				asistente.GestionarAtributo(xmlNodo, "nombre", nd.Text)
				nRaiz.AppendChild(xmlNodo)
				RecLlenarNodosAbiertos(nd, xmlNodo, asistente)
			End If
		Next
	End Sub

#End Region

#Region " Argumentos del evento"
	''' <summary>
	''' Sent with NodoSeleccionado; the only raise in this control passes an empty Where.
	''' </summary>
	Public NotInheritable Class ArbolDirectoriosEventArgs
		Inherits System.EventArgs
		Dim strWhere As String
		Public Sub New(ByVal sWhere As String)
			strWhere = sWhere
		End Sub

		Public Property Where() As String
			Get
				Return strWhere
			End Get
			Set(ByVal Value As String)
				strWhere = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' NuevoTexto holds the full path of the renamed or newly created folder, joined with the
	''' tree's PathSeparator.
	''' </summary>
	Public NotInheritable Class NodoEditadoEventArgs
		Inherits System.EventArgs
		Dim mNuevoTexto As String
		Public Sub New(ByVal strNuevoTexto As String)
			mNuevoTexto = strNuevoTexto
		End Sub

		Public ReadOnly Property NuevoTexto() As String
			Get
				Return mNuevoTexto
			End Get
		End Property
	End Class
#End Region
End Class
End Namespace
