' Shows a table's rows as a grouping tree under one root node and lets the user reorder the
' groupings by dragging nodes, flip a grouping's sort order or remove it from a context menu.
' CreaArbol copies the grouping columns into an auxiliary table, sorts it and adds a branch only
' where a row's grouping values differ from the previous row's. Nodes of one level share one
' IColumna, so changing its NivelAgrupacion or OrdenDescAgrupacion affects the whole level, and
' ActualizaArbol tells the owner about level changes. Expanded nodes and the selection are written
' to and restored from XML, matched by each node's Where. Option Compare Text makes every string
' comparison below case-insensitive, including the text ordering in InsertarNodo.
Option Compare Text

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Xml
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML

Namespace Rejilla.Agrupaciones
	Friend NotInheritable Class ArbolAgrupacion
		Inherits TreeView

#Region " VARIABLES "
		''' <summary>
		''' Node pressed by a single click (never the root); it is the drag source while DoDragDrop
		''' runs and the node compared against in DragOver.
		''' </summary>
		Private mNodeDragDrop As clsNodoArbol
		Private cursorBMPNode As System.Windows.Forms.Cursor
		''' <summary>
		''' Icon handle behind cursorBMPNode, created by Bitmap.GetHicon; it is destroyed before a
		''' new drag cursor replaces it.
		''' </summary>
		Private hIconCursor As IntPtr = IntPtr.Zero
		Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
		''' <summary>
		''' True while CreaArbol expands and selects nodes, so that those expansions are not saved
		''' as the user's open nodes.
		''' </summary>
		Private bCreandoArbol As Boolean
		''' <summary>
		''' Reads and writes the open-node state; the expand/collapse handler replaces it with a new
		''' instance.
		''' </summary>
		Private asistente As XMLConfigRejilla
#End Region

#Region " CONSTRUCTOR "
		Public Sub New()
			Me.InitializeComponent()

			Me.AllowDrop = True
			Me.MenuQuitar.Image = Util.DameIcono(Iconos.BotonEliminar).ToBitmap
			Me.mNodeDragDrop = Nothing
			Me.bCreandoArbol = False
		End Sub
#End Region

#Region " PROPIEDADES "
		''' <summary>
		''' Raised after a drop or a removal has changed grouping levels.
		''' </summary>
		Friend Event ActualizaArbol As EventHandler

		<System.ComponentModel.DefaultValue("Todas")> _
		Friend Property NombreRaiz() As String
			Get
				' Reading or setting the name creates the root node if the tree is still empty.
				Return Me.DameRaiz.Text
			End Get
			Set(ByVal Value As String)
				Me.DameRaiz.Text = Value
			End Set
		End Property
#End Region

#Region " MANEJADORES "
		Private Sub ArbolAgrupacion_AfterExpandCollapse(ByVal sender As System.Object, _
		ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterCollapse, Me.AfterExpand
			' Any user expand or collapse rewrites the whole set of expanded nodes, built by
			' XMLNodosAbiertos.
			If Not Me.bCreandoArbol Then
				Me.asistente = New XMLConfigRejilla
				Me.asistente.InsertarNodosAbiertos(Me.XMLNodosAbiertos(Me.asistente))
			End If
		End Sub

		Private Sub ArbolAgrupacion_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
		Handles Me.AfterSelect
			Try
				If e.Node IsNot Nothing Then
					Dim n As clsNodoArbol = CType(e.Node, clsNodoArbol)
					' Each ancestor up to the root stores its own Where in its grouping, so every
					' level above the selection remembers which value is chosen.
					Do While n IsNot Nothing AndAlso n IsNot Me.DameRaiz
						n.Agrupacion.ItemSeleccionAgrupacion = n.Where
						n = n.Parent
					Loop
					n = CType(e.Node, clsNodoArbol)
					' Levels below the selection are cleared along the first-child chain; the
					' private SeleccionarNodo stops descending at the first grouping with an empty
					' ItemSeleccionAgrupacion.
					Do While n.Nodes.Count > 0
						CType(n.Nodes(0), clsNodoArbol).Agrupacion.ItemSeleccionAgrupacion = ""
						n = n.Nodes(0)
					Loop
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub ArbolAgrupacion_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
		Handles Me.MouseDown
			Try
				' Only a single click on a node other than the root selects it and records it as
				' the drag candidate.
				If e.Clicks = 1 AndAlso Me.GetNodeAt(e.Location) IsNot Nothing Then
					Dim n As TreeNode = Me.GetNodeAt(e.Location)
					If TypeOf n Is clsNodoArbol AndAlso n IsNot Me.Nodes(0) Then
						Me.mNodeDragDrop = CType(n, clsNodoArbol)
						Me.SelectedNode = Me.mNodeDragDrop
						' Right click: the two order items are checked from the grouping's current
						' order before the menu is shown.
						If e.Button = Windows.Forms.MouseButtons.Right Then
							Me.MenuAscendente.Checked = Not Me.mNodeDragDrop.Agrupacion.OrdenDescAgrupacion
							Me.MenuDescendente.Checked = Me.mNodeDragDrop.Agrupacion.OrdenDescAgrupacion
							Me.MenuContextual.Show(Me, e.Location)

						ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso Me.AllowDrop Then
							' The cursor and icon from the previous drag are released first,
							' because GetHicon allocates a new unmanaged handle on every press.
							If Me.cursorBMPNode IsNot Nothing Then Me.cursorBMPNode.Dispose()
							If Me.hIconCursor <> IntPtr.Zero Then
								' user32.dll exists only on Windows, so only there is the handle destroyed this way.
								If Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(Me.hIconCursor)
								Me.hIconCursor = IntPtr.Zero
							End If

							Dim r As Rectangle = n.Bounds
							' The node bounds are clipped to the client area so that the capture
							' never reaches outside the control, then shifted 2 pixels.
							r = Rectangle.Intersect(r, New Rectangle( _
												0, 0, Me.ClientSize.Width, Me.ClientSize.Height))

							r.X += 2
							r.Y += 2
							Dim captura As Bitmap = Util.DameCapturaPantalla(Me, r.Location, r.Size)
							Dim bmp As Bitmap = Util.AplicaImageAlpha(captura, 370)
							' The cursor image is the captured node text after
							' Util.AplicaImageAlpha.
							Me.hIconCursor = bmp.GetHicon()
							Me.cursorBMPNode = New Cursor(Me.hIconCursor)
							bmp.Dispose()
							captura.Dispose()
						End If
					End If
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub ArbolAgrupacion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
		Handles Me.MouseMove
			Try
				If Me.mNodeDragDrop IsNot Nothing Then
					' DoDragDrop returns only when the drag ends. mNodeDragDrop therefore stays
					' set throughout the drag for DragOver, and is cleared afterwards so that the
					' next move does not start a new drag.
					Me.DoDragDrop(Me.mNodeDragDrop, DragDropEffects.Move)
					Me.mNodeDragDrop = Nothing
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub ArbolAgrupacion_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
		Handles Me.DragOver
			Try
				If e.Data.GetDataPresent(GetType(clsNodoArbol).FullName) Then
					Dim n As TreeNode = Me.HitTest(Me.PointToClient(New Point(e.X, e.Y))).Node
					' A drop is allowed only on a grouping node other than the root whose level
					' differs from the dragged node's level; a same-level target would leave the
					' levels unchanged.
					If n IsNot Nothing AndAlso TypeOf n Is clsNodoArbol AndAlso n IsNot Me.Nodes(0) Then
						If CType(n, clsNodoArbol).Agrupacion.NivelAgrupacion = Me.mNodeDragDrop.Agrupacion.NivelAgrupacion Then
							e.Effect = DragDropEffects.None
						Else
							e.Effect = DragDropEffects.Move
						End If
					Else
						e.Effect = DragDropEffects.None
					End If
				Else
					e.Effect = DragDropEffects.None
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub ArbolAgrupacion_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) _
		Handles Me.GiveFeedback
			Try
				If e.Effect = DragDropEffects.Move Then
					e.UseDefaultCursors = False
					Cursor.Current = Me.cursorBMPNode
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub ArbolAgrupacion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
		Handles Me.DragDrop
			Try
				If e.Data.GetDataPresent(GetType(clsNodoArbol).FullName) Then
					Dim dragNodo As clsNodoArbol = CType(e.Data.GetData(GetType(clsNodoArbol).FullName), clsNodoArbol)

					Dim dropNodo As TreeNode = Me.HitTest(Me.PointToClient(New Point(e.X, e.Y))).Node
					If dropNodo IsNot Nothing _
					AndAlso TypeOf dropNodo Is clsNodoArbol Then
						Dim dNodo As clsNodoArbol = CType(dropNodo, clsNodoArbol)
						' Dropping on a higher level (smaller number): the dragged grouping takes
						' the target's level and every level from the target down to just above
						' the dragged one moves down by one. With levels A=1, B=2, C=3, dragging C
						' onto A gives C=1, A=2, B=3.
						If dNodo.Agrupacion.NivelAgrupacion < dragNodo.Agrupacion.NivelAgrupacion Then
							Dim padre As clsNodoArbol = CType(dragNodo.Parent, clsNodoArbol)
							Do While dNodo.Agrupacion.NivelAgrupacion < padre.Agrupacion.NivelAgrupacion
								padre.Agrupacion.NivelAgrupacion += 1
								padre = CType(padre.Parent, clsNodoArbol)
							Loop
							dragNodo.Agrupacion.NivelAgrupacion = dNodo.Agrupacion.NivelAgrupacion
							dNodo.Agrupacion.NivelAgrupacion += 1
							RaiseEvent ActualizaArbol(Me, New EventArgs())
						ElseIf dNodo.Agrupacion.NivelAgrupacion > dragNodo.Agrupacion.NivelAgrupacion Then
							Dim padre As clsNodoArbol = CType(dNodo.Parent, clsNodoArbol)
							Do While dragNodo.Agrupacion.NivelAgrupacion < padre.Agrupacion.NivelAgrupacion
								padre.Agrupacion.NivelAgrupacion -= 1
								padre = CType(padre.Parent, clsNodoArbol)
							Loop

							dragNodo.Agrupacion.NivelAgrupacion = dNodo.Agrupacion.NivelAgrupacion
							dNodo.Agrupacion.NivelAgrupacion -= 1
							RaiseEvent ActualizaArbol(Me, New EventArgs())
						End If
					End If
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Me)
			End Try
		End Sub

		Private Sub MenuAscendenteDescendenteClick(ByVal sender As Object, ByVal e As EventArgs) _
		Handles MenuAscendente.Click, MenuDescendente.Click
			Try
				If Me.SelectedNode IsNot Nothing AndAlso TypeOf Me.SelectedNode Is clsNodoArbol Then
					Dim n As clsNodoArbol = CType(Me.SelectedNode, clsNodoArbol)
					' Nothing happens when the chosen item already matches the current order.
					If n.Agrupacion.OrdenDescAgrupacion <> (sender Is Me.MenuDescendente) Then
						n.Agrupacion.OrdenDescAgrupacion = sender Is Me.MenuDescendente
						Dim padre As TreeNode = n.Parent
						' The siblings are rebuilt in reverse order, so a branch sorted one way
						' now shows the other; only the children of the selected node's parent are
						' reordered.
						Dim ns(padre.Nodes.Count - 1) As TreeNode
						For i As Integer = 0 To padre.Nodes.Count - 1
							ns(i) = padre.Nodes((padre.Nodes.Count - 1 - i))
						Next
						Me.BeginUpdate()
						padre.Nodes.Clear()
						padre.Nodes.AddRange(ns)
						Me.EndUpdate()
					End If
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Nothing)
			End Try
		End Sub

		Private Sub MenuQuitar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuQuitar.Click
			Try
				If Me.SelectedNode IsNot Nothing AndAlso TypeOf Me.SelectedNode Is clsNodoArbol Then
					Dim n As clsNodoArbol = CType(Me.SelectedNode, clsNodoArbol)
					' Removing a grouping sets its level to 0 and moves each level below it up by
					' one: with A=1, B=2, C=3, removing B gives B=0 and C=2.
					n.Agrupacion.NivelAgrupacion = 0
					Do While n.Nodes.Count > 0
						n = n.Nodes(0)
						n.Agrupacion.NivelAgrupacion -= 1
					Loop
					RaiseEvent ActualizaArbol(Me, New EventArgs)
				End If
			Catch exc As Exception
				GestorMensajes.Mensaje.MostrarError(exc, Nothing)
			End Try
		End Sub
#End Region

#Region " METODOS "
		Friend Sub EstablecerAsistente(ByVal _asistente As XMLConfigRejilla)
			Me.asistente = _asistente
		End Sub

		Friend Function DameFiltroSeleccionado() As String
			If Me.SelectedNode Is Nothing Then
				Return ""
			End If
			' Returns "" with no selection; otherwise DameWherePadres of the selected node.
			Return (CType(Me.SelectedNode, clsNodoArbol)).DameWherePadres
		End Function

		Friend Sub VaciarArbol()
			Me.Visible = False
			' Only the root's children are cleared, so the root node and its text remain.
			Me.DameRaiz.Nodes.Clear()
		End Sub

		Friend Sub CreaArbol( _
		ByVal tabla As DataTable, _
		ByVal filtro As String, _
		ByVal agrupaciones() As IColumna, _
		ByVal bExpandirTodo As Boolean _
		)
			Dim filaAnt As DataRow = Nothing
			Dim nAnt As clsNodoArbol = Nothing
			Me.BeginUpdate()
			Try
				Me.DameRaiz.Nodes.Clear()
				' Without groupings the tree is hidden and AfterSelect is raised with no node, so
				' subscribers see that no branch is selected.
				If agrupaciones Is Nothing OrElse agrupaciones.Length = 0 Then
					Me.Visible = False
					MyBase.OnAfterSelect(New TreeViewEventArgs(Nothing))
					Exit Sub
				End If

				' Rows are sorted by all grouping columns, so rows sharing a branch are adjacent
				' and each new branch can be added where a value changes.
				Dim tablaAux As DataTable = CrearTablaAuxiliar(agrupaciones, tabla, filtro)
				Dim order As String = DameSort(tablaAux, agrupaciones)
				Dim filas() As DataRow = tablaAux.Select("", order)
				For Each fila As DataRow In filas
					If filaAnt Is Nothing Then
						nAnt = InsertarNodo(agrupaciones, fila, 1, Me.DameRaiz)
						filaAnt = fila
					Else
						' The first grouping column whose value differs from the previous row sets
						' the level from which new nodes are needed; a row equal to the previous
						' one in every column adds no node.
						For n As Integer = 1 To agrupaciones.Length
							Dim agrup As IColumna = agrupaciones(n - 1)
							If tablaAux.Columns.Contains(agrup.Nombre) _
							AndAlso Not Util.CompararValores(filaAnt(agrup.Nombre), fila(agrup.Nombre), agrup.TipoDatos) Then
								Dim i As Integer
								' nAnt is always a leaf, so the loop climbs Length - n + 1 times:
								' with three groupings and a change in column 2 it climbs twice,
								' from the leaf to the level-1 node, and the new branch starts at
								' level 2 under it.
								For i = n To agrupaciones.Length
									nAnt = CType(nAnt.Parent, clsNodoArbol)
								Next
								nAnt = InsertarNodo(agrupaciones, fila, n, nAnt)
								filaAnt = fila
								Exit For
							End If
						Next
					End If
				Next

				Me.Visible = True
				' Expanding and selecting below must not be saved as user actions; see
				' AfterExpandCollapse.
				Me.bCreandoArbol = True
				If bExpandirTodo Then
					Me.ExpandAll()
				ElseIf Me.asistente IsNot Nothing Then
					Me.AbrirNodos(Me.asistente.BuscarNodosAbiertos)
				End If
				' Selects the node stored in the groupings' ItemSeleccionAgrupacion, which
				' AfterSelect filled in.
				Me.SeleccionarNodo(agrupaciones)
				Me.bCreandoArbol = False
				Exit Sub

			Catch exc As Exception
				Throw
			Finally
				' EndUpdate runs even on the early Exit Sub or when the error is rethrown, so the
				' tree never stays with painting suspended.
				Me.EndUpdate()
			End Try
		End Sub

		Friend Function DameWhereSeleccionadoAgrup(ByVal agrup As IColumna) As String
			' Climbs from the selected node and compares groupings by reference; returns "" if no
			' ancestor below the root uses agrup.
			Dim nodoAncestro As clsNodoArbol = CType(Me.SelectedNode, clsNodoArbol)
			Do While nodoAncestro IsNot Nothing
				If nodoAncestro.Agrupacion Is agrup Then
					Return nodoAncestro.Where
				End If
				nodoAncestro = CType(nodoAncestro.Parent, clsNodoArbol)
				If nodoAncestro Is Me.Nodes(0) Then nodoAncestro = Nothing
			Loop
			Return ""
		End Function

		Friend Sub SeleccionarNodo(ByVal fila As DataRow, ByVal agrupaciones() As IColumna)
			' Descends one level per grouping, taking the child whose Valor equals the row's
			' value, and selects the deepest node found; a miss stops the descent there.
			If fila IsNot Nothing AndAlso Me.Nodes.Count <> 0 Then
				Dim nodoRaiz As clsNodoArbol = Me.DameRaiz
				For Each agrup As IColumna In agrupaciones
					Dim n As clsNodoArbol = Nothing
					For Each nn As clsNodoArbol In nodoRaiz.Nodes
						If Util.CompararValores(fila(agrup.Nombre), nn.Valor, nn.Agrupacion.TipoDatos) Then
							n = nn
							Exit For
						End If
					Next
					If n Is Nothing Then Exit For
					nodoRaiz = n
				Next
				Me.SelectedNode = nodoRaiz
			End If
		End Sub

		Friend Function XMLNodosAbiertos(ByVal asistenteXML As Persistencia.ConfiguracionXML.XMLConfig) As System.Xml.XmlNode
			Dim nRaiz As XmlNode = asistenteXML.CrearNodo("NodosAbiertos")
			If Me.Nodes.Count = 0 Then
				Return nRaiz
			End If
			' The root is written with where="", and only expanded nodes below it are added,
			' nested as in the tree.
			Dim n As XmlNode = asistenteXML.CrearNodo("NodoAbierto")
			asistenteXML.GestionarAtributo(n, "where", "")
			nRaiz.AppendChild(n)
			Me.LlenarNodos(Me.DameRaiz, n, asistenteXML)
			Return nRaiz
		End Function

		Friend Function XMLNodoSeleccionado(ByVal asistenteXML As XMLConfig) As XmlNode
			' Builds nested NodoSeleccionado elements from the outermost ancestor down to the
			' selected node, which is the innermost; with no selection an empty element is
			' returned.
			Dim nodo As clsNodoArbol = CType(Me.SelectedNode, clsNodoArbol)
			Dim nRaiz As XmlNode = asistenteXML.CrearNodo("NodoSeleccionado")
			If Me.SelectedNode Is Nothing Then
				Return nRaiz
			End If
			asistenteXML.GestionarAtributo(nRaiz, "where", nodo.Where)
			If nodo.Parent IsNot Nothing Then
				' Wrapping stops at the first ancestor whose Where is empty.
				Do While CType(nodo.Parent, clsNodoArbol).Where <> ""
					Dim n As XmlNode = asistenteXML.CrearNodo("NodoSeleccionado")
					asistenteXML.GestionarAtributo(n, "where", CType(nodo.Parent, clsNodoArbol).Where)
					n.AppendChild(nRaiz)
					nRaiz = n
					nodo = CType(nodo.Parent, clsNodoArbol)
				Loop
			End If
			Return nRaiz
		End Function
#End Region

#Region " METODOS PRIVADOS "
		Private Sub AbrirNodos(ByVal NodosSeleccionados As XmlNode)
			If Me.Nodes.Count > 0 AndAlso NodosSeleccionados IsNot Nothing Then
				' The root is expanded first; AbrirNodo then expands the children whose Where
				' matches each NodoAbierto element, level by level.
				Me.DameRaiz.Expand()
				AbrirNodo(Me.DameRaiz, NodosSeleccionados)
			End If
		End Sub

		Private Sub SeleccionarNodo(ByVal agrupaciones() As IColumna)
			Dim nodoRaiz As clsNodoArbol = Me.DameRaiz
			For Each agrup As IColumna In agrupaciones
				' An empty ItemSeleccionAgrupacion ends the descent; a value with no matching
				' child leaves the current node and goes on with the next grouping.
				If agrup.ItemSeleccionAgrupacion = "" Then
					Exit For
				End If
				For Each nn As clsNodoArbol In nodoRaiz.Nodes
					If nn.Where = agrup.ItemSeleccionAgrupacion Then
						nodoRaiz = nn
						Exit For
					End If
				Next
			Next
			' If the target is already selected, setting SelectedNode would raise no event, so
			' AfterSelect is raised directly.
			If nodoRaiz Is Me.SelectedNode Then
				MyBase.OnAfterSelect(New TreeViewEventArgs(nodoRaiz))
			Else
				Me.SelectedNode = nodoRaiz
			End If
		End Sub

		Private Shared Function CrearTablaAuxiliar( _
		ByVal agrups() As IColumna, _
		ByVal tabla As DataTable, _
		ByVal filtro As String) _
		As DataTable
			Dim tablaAux As New DataTable
			For Each agrup As IColumna In agrups
				' Only grouping columns that exist in the source table are copied, with the
				' grouping's data type.
				If tabla.Columns.Contains(agrup.Nombre) Then
					tablaAux.Columns.Add(agrup.Nombre, agrup.TipoDatos)
				End If
			Next

			' The filter is applied to current rows only; the result is not sorted here.
			Dim filas() As DataRow = tabla.Select(filtro, "", DataViewRowState.CurrentRows)
			For Each fila As DataRow In filas
				Dim filaAux As DataRow = tablaAux.NewRow
				For Each c As DataColumn In tablaAux.Columns
					If fila(c.ColumnName) Is DBNull.Value Then
						filaAux(c.ColumnName) = DBNull.Value
					Else
						Select Case c.DataType.Name
							Case "Date", "DateTime"
								' Dates lose the time of day, so 10:30 and 18:00 on one day group
								' together.
								filaAux(c.ColumnName) = CDate(fila(c.ColumnName)).Date
							Case "Double", "Single", "Decimal"
								' Numbers are grouped by their floor: 3.7 becomes 3 and -1.2
								' becomes -2.
								filaAux(c.ColumnName) = Math.Floor(CDbl(fila(c.ColumnName)))
							Case Else
								filaAux(c.ColumnName) = fila(c.ColumnName)
						End Select
					End If
				Next
				tablaAux.Rows.Add(filaAux)
			Next

			Return tablaAux
		End Function

		Private Shared Function InsertarNodo( _
		ByVal agrups() As IColumna, _
		ByVal fila As DataRow, _
		ByVal nivel As Integer, _
		ByVal raiz As clsNodoArbol) As clsNodoArbol
			Dim nAux As clsNodoArbol = Nothing
			' Creates one node per level from nivel to the last grouping, each under the previous
			' one, and returns the deepest node so CreaArbol can climb from a leaf.
			For i As Integer = nivel To agrups.Length
				nAux = New clsNodoArbol
				nAux.Agrupacion = agrups(i - 1)
				nAux.Valor = fila(nAux.Agrupacion.Nombre)
				Util.RellenaTextoValor(nAux.Valor, nAux.Agrupacion, True, nAux.Where, nAux.Text)
				If Not nAux.Agrupacion.TieneDominio Then
					raiz.Nodes.Add(nAux)
				Else
					Dim p As Integer = 0
					' Groupings with a domain are placed by Text: ascending inserts before the
					' first sibling with greater text (siblings "A","C", new "B" goes at 1);
					' descending inserts before the first sibling with smaller text.
					For p = 0 To raiz.Nodes.Count - 1
						If nAux.Agrupacion.OrdenDescAgrupacion Then
							If raiz.Nodes(p).Text >= nAux.Text Then
								Continue For
							End If
							Exit For
						End If
						If raiz.Nodes(p).Text > nAux.Text Then
							Exit For
						End If
					Next p
					' If no sibling stops the loop, p equals Nodes.Count and the node is appended.
					raiz.Nodes.Insert(p, nAux)
				End If
				raiz = nAux
			Next
			Return nAux
		End Function

		Private Shared Function DameSort(ByVal tablaAux As DataTable, ByVal agrupaciones() As IColumna) As String
			Dim sort As String = ""
			For Each agrup As IColumna In agrupaciones
				If tablaAux.Columns.Contains(agrup.Nombre) Then
					' Builds a DataTable sort such as "Nombre,Fecha DESC"; absent columns are
					' skipped, and with none the result is "".
					If Not agrup.OrdenDescAgrupacion Then
						sort &= agrup.Nombre
					Else
						sort &= agrup.Nombre & " DESC"
					End If
					sort &= ","
				End If
			Next
			If sort.Length > 0 Then
				sort = sort.Remove(sort.Length - 1, 1)
			End If
			Return sort
		End Function

		Private Function DameRaiz() As clsNodoArbol
			' The root is created on first use, so every caller can rely on Nodes(0) being a
			' clsNodoArbol.
			If Me.Nodes.Count = 0 Then
				Dim n As New clsNodoArbol
				n.Text = My.Resources.Resources.InfoArbolTodas
				Me.Nodes.Add(n)
			End If
			Return CType(Me.Nodes(0), clsNodoArbol)
		End Function

		Private Sub AbrirNodo(ByVal nodoRaiz As clsNodoArbol, ByVal nRaiz As XmlNode)
			' Recursive: each NodoAbierto child of nRaiz expands the child nodes with the same
			' Where and then applies its own nested elements to them.
			For Each n As XmlNode In nRaiz.SelectNodes("NodoAbierto")
				Dim s As String = n.Attributes("where").InnerText
				For Each nAux As clsNodoArbol In nodoRaiz.Nodes
					If nAux.Where = s Then
						nAux.Expand()
						AbrirNodo(nAux, n)
					End If
				Next
			Next
		End Sub

		Private Sub LlenarNodos(ByVal nodoRaiz As clsNodoArbol, ByRef nRaiz As XmlNode, ByVal asistenteXML As XMLConfig)
			Dim n As XmlNode
			For Each nAux As clsNodoArbol In nodoRaiz.Nodes
				' Collapsed nodes are not written and their subtrees are skipped, even if nodes
				' below them are expanded.
				If nAux IsNot Nothing AndAlso nAux.IsExpanded Then
					n = asistenteXML.CrearNodo("NodoAbierto")
					asistenteXML.GestionarAtributo(n, "where", nAux.Where)
					nRaiz.AppendChild(n)
					Me.LlenarNodos(nAux, n, asistenteXML)
				End If
			Next
		End Sub
#End Region

	End Class
End Namespace
