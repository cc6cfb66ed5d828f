' Draws a dependency diagram of the items held by a GestorItems on a scrollable panel and lets the
' user hover, select and double-click them. ActualizaPosiciones places each item in a column by
' its Nivel and a row by its position among siblings, centring each sibling group and shifting by
' the scroll offsets. Paint then draws an arrow from every item in ItemsPadre to the item that
' lists it, followed by the gradient boxes, images and names. Size, visibility and scroll changes
' rerun the positioning and repaint. Gestor must be set before anything is drawn.
Imports System.Drawing.Drawing2D

Namespace Scheduler.Pert

	Friend Class EvneniaPert
		Inherits System.Windows.Forms.Panel
		Private _gestor As GestorItems
		Private ctxMenu As ContextMenuStrip
		''' <summary>
		''' Set and cleared only by MouseMove; DameBrushBarra darkens this item's box as hover
		''' feedback.
		''' </summary>
		Private ItemMouseOver As Item 'El item que tiene el mouse encima
		Private penSeleccion, penFlecha, penFlechaDisc As Pen
		Private formatString As StringFormat
		Private fuenteBold As Font
		''' <summary>
		''' When False, clicks do not select, and neither the darker selection colours nor the blue
		''' frame are drawn.
		''' </summary>
		Private bMostrarSeleccion As Boolean

		''' <summary>
		''' Horizontal gap between level columns; also widens the name label under each box.
		''' </summary>
		Private Const EspacioAncho As Integer = 60
		''' <summary>
		''' Vertical gap between sibling rows; also the height of the name label drawn in that gap.
		''' </summary>
		Private Const EspacioAlt As Integer = 42

		Private WithEvents HScroll1 As System.Windows.Forms.HScrollBar
		Private WithEvents VScroll1 As System.Windows.Forms.VScrollBar
		Public Sub New()
			MyBase.New()

			InitializeComponent()
			Me.BackColor = Color.White

			_gestor = Nothing
			ItemMouseOver = Nothing

			HScroll1 = New HScrollBar()
			HScroll1.Enabled = False
			HScroll1.Dock = DockStyle.Bottom
			HScroll1.Minimum = 0
			' Both scroll bars use a fixed 0..100 scale. LargeChange is later set to the visible
			' share of the content, and the value is turned into a pixel offset proportionally.
			HScroll1.Maximum = 100

			VScroll1 = New VScrollBar()
			VScroll1.Enabled = False
			VScroll1.Dock = DockStyle.Right
			VScroll1.Minimum = 0
			VScroll1.Maximum = 100

			Controls.Add(HScroll1)
			Controls.Add(VScroll1)

			penSeleccion = New Pen(Color.Blue, 3)
			penFlecha = New Pen(Color.DimGray, 2.5)
			' The filled arrowhead sits at the line's end point, so each arrow points at the
			' dependent item.
			penFlecha.CustomEndCap = New AdjustableArrowCap(5, 5, True)
			penFlechaDisc = New Pen(Color.DimGray, 2.5)
			penFlechaDisc.CustomEndCap = New AdjustableArrowCap(5, 5, True)
			penFlechaDisc.DashStyle = DashStyle.Dash

			formatString = New StringFormat()
			formatString.Alignment = StringAlignment.Center
			formatString.LineAlignment = StringAlignment.Center

			fuenteBold = Util.FuenteMayor(0, True)

			bMostrarSeleccion = True

			' The pens, string format and font live as long as the panel and are freed only here.
			AddHandler Me.Disposed, AddressOf LiberarRecursosGraficos
		End Sub

		Private Sub LiberarRecursosGraficos(ByVal sender As Object, ByVal e As System.EventArgs)
			penSeleccion.Dispose()
			penFlecha.Dispose()
			penFlechaDisc.Dispose()
			formatString.Dispose()
			fuenteBold.Dispose()
		End Sub
		<System.ComponentModel.DefaultValue(GetType(GestorItems), Nothing)> _
		Friend Property Gestor() As GestorItems
			Get
				Return _gestor
			End Get
			Set(ByVal value As GestorItems)
				_gestor = value
			End Set
		End Property
		<System.ComponentModel.DefaultValue(True)> _
		Friend Property MostrarSeleccion() As Boolean
			Get
				Return bMostrarSeleccion
			End Get
			Set(ByVal value As Boolean)
				bMostrarSeleccion = value
			End Set
		End Property
		''' <summary>
		''' Needs the scroll bars' current LargeChange, because the value divided by (Maximum -
		''' LargeChange) gives the scroll fraction. Example: AnchoTotal 1000, Anchura 400 gives
		''' LargeChange 40 and an overflow of 600 px. A value of 30 is 30/60 = 0.5, which shifts
		''' every item 300 px left.
		''' </summary>
		Friend Sub ActualizaPosiciones()
			'Actualiza las positionesX e Y de cada item:

			Dim AlturaTotal, AnchoTotal As Integer

			If Not Me.Gestor Is Nothing Then
				AlturaTotal = DameAlturaTotal()
				AnchoTotal = DameAnchoTotal()

				For Each it As Item In Me.Gestor.DameListaItems()
					Dim AlturaGrupo As Integer = Me.Gestor.NumHermanos(it) * (it.MarcoItem.Height + EspacioAlt)
					' Centres the sibling group vertically. Example: 3 siblings with 40 px boxes
					' need 3*(40+42)=246 px, so in a 400 px area OffsetY is (400-246)/2 = 77.
					Dim OffsetY As Integer = CInt((Me.Altura() - AlturaGrupo) / 2)

					'Establecemos las X de los items:
					If Me.HScroll1.Enabled Then
						Dim OffsetX As Integer = AnchoTotal - Me.Anchura()
						Dim PosRelativa As Double = Me.HScroll1.Value / (Me.HScroll1.Maximum - Me.HScroll1.LargeChange)

						' The +30 is a left margin, so the label that starts 30 px left of the box
						' stays inside the panel.
						it.MarcoItem_X = (EspacioAncho + it.MarcoItem.Width) * it.Nivel - CInt(OffsetX * PosRelativa) + 30
					Else
						it.MarcoItem_X = (EspacioAncho + it.MarcoItem.Width) * it.Nivel + 30
					End If

					'Establecemos las Y de los items:
					If Me.VScroll1.Enabled Then
						' When the content is taller than the panel, a negative centring offset is
						' clamped to 0 and the scroll offset covers the overflow instead.
						If OffsetY < 0 Then OffsetY = 0
						Dim OffsetY2 As Integer = AlturaTotal - Me.Altura()
						Dim PosRelativa As Double = Me.VScroll1.Value / (Me.VScroll1.Maximum - Me.VScroll1.LargeChange)
						it.MarcoItem_Y = OffsetY + (it.MarcoItem.Height + EspacioAlt) * Me.Gestor.PosicionHermano(it) - CInt(OffsetY2 * PosRelativa)
					Else
						it.MarcoItem_Y = OffsetY + (it.MarcoItem.Height + EspacioAlt) * Me.Gestor.PosicionHermano(it)
					End If
				Next

				' Refreshes the scroll bars so they match the current content size for the next
				' positioning pass.
				ActualizarPropiedadesScrollHoriz()
				ActualizarPropiedadesScrollVert()
			End If
		End Sub

		''' <summary>
		''' Top gradient colour by progress: white when not started (0), light green when complete
		''' (100), gold otherwise. Each is darkened by 40 for the selected item while selection is
		''' shown.
		''' </summary>
		Private Function DameColorIniBarra(ByVal t As Item) As Color
			If t.Porcentaje = 0 Then
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.White, 40)
				Else
					Return Color.White
				End If
			ElseIf t.Porcentaje = 100 Then
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.LightGreen, 40)
				Else
					Return Color.LightGreen
				End If
			Else
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.Gold, 40)
				Else
					Return Color.Gold
				End If
			End If
		End Function
		''' <summary>
		''' Bottom gradient colour, using the same progress and selection rules as
		''' DameColorIniBarra.
		''' </summary>
		Private Function DameColorFiBarra(ByVal t As Item) As Color
			If t.Porcentaje = 0 Then
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.LightGray, 40)
				Else
					Return Color.LightGray
				End If
			ElseIf t.Porcentaje = 100 Then
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.Green, 40)
				Else
					Return Color.Green
				End If
			Else
				If Me.Gestor.ItemSeleccionado Is t AndAlso MostrarSeleccion Then
					Return Util.Oscurecer(Color.DarkOrange, 40)
				Else
					Return Color.DarkOrange
				End If
			End If
		End Function
		''' <summary>
		''' The hovered item gets both colours darkened by a further 30. The caller owns the
		''' returned brush and must dispose it, as Paint does.
		''' </summary>
		Private Function DameBrushBarra(ByVal t As Item, ByVal rect As Rectangle) As Brush
			If Me.ItemMouseOver Is t Then
				Return New LinearGradientBrush(rect, Util.Oscurecer(Me.DameColorIniBarra(t), 30), Util.Oscurecer(Me.DameColorFiBarra(t), 30), LinearGradientMode.Vertical)
			Else
				Return New LinearGradientBrush(rect, Me.DameColorIniBarra(t), Me.DameColorFiBarra(t), LinearGradientMode.Vertical)
			End If
		End Function
		''' <summary>
		''' Disables the bar and resets it to 0 when the content fits. Otherwise LargeChange is the
		''' visible share of 100. Example: 400 of 1000 px visible gives LargeChange 40 and
		''' SmallChange 4.
		''' </summary>
		Private Sub ActualizarPropiedadesScrollHoriz()
			If Not Me.Gestor Is Nothing Then
				Dim AnchoTotal As Integer = DameAnchoTotal()

				If AnchoTotal <= Me.Anchura() OrElse AnchoTotal = 0 OrElse Me.Anchura() = 0 Then
					Me.HScroll1.Value = 0
					Me.HScroll1.Enabled = False
					Return
				End If

				Me.HScroll1.Enabled = True
				Me.HScroll1.LargeChange = (100 * Me.Anchura()) \ AnchoTotal
				Me.HScroll1.SmallChange = Me.HScroll1.LargeChange \ 10
				' Keeps Maximum - LargeChange, the divisor in ActualizaPosiciones, from being
				' zero.
				If Me.HScroll1.LargeChange = Me.HScroll1.Maximum Then
					Me.HScroll1.LargeChange -= 1
				End If
			End If
		End Sub
		''' <summary>
		''' Vertical counterpart of ActualizarPropiedadesScrollHoriz, driven by the tallest sibling
		''' group.
		''' </summary>
		Private Sub ActualizarPropiedadesScrollVert()
			If Not Me.Gestor Is Nothing Then
				Dim AlturaTotal As Integer = DameAlturaTotal()

				If AlturaTotal <= Me.Altura() OrElse AlturaTotal = 0 OrElse Me.Altura() = 0 Then
					Me.VScroll1.Value = 0
					Me.VScroll1.Enabled = False
					Return
				End If

				Me.VScroll1.Enabled = True
				Me.VScroll1.LargeChange = (100 * Me.Altura()) \ AlturaTotal
				Me.VScroll1.SmallChange = Me.VScroll1.LargeChange \ 10
				If Me.VScroll1.LargeChange = Me.VScroll1.Maximum Then
					Me.VScroll1.LargeChange -= 1
				End If
			End If
		End Sub

		''' <summary>
		''' The docked horizontal bar's height is always subtracted, even while the bar is disabled;
		''' a panel shorter than the bar gives 0.
		''' </summary>
		Public Function Altura() As Integer
			If Me.Height > Me.HScroll1.Height Then
				Return Me.Height - Me.HScroll1.Height
			Else
				Return 0
			End If
		End Function
		Public Function Anchura() As Integer
			If Me.Width > Me.VScroll1.Width Then
				Return Me.Width - Me.VScroll1.Width
			Else
				Return 0
			End If
		End Function
		''' <summary>
		''' One column per level from 0 to MayorNivel. Example: MayorNivel 3 gives
		''' 4*(60+KAnchoItem).
		''' </summary>
		Private Function DameAnchoTotal() As Integer
			If Me.Gestor Is Nothing Then
				Return 0
			Else
				Return (Me.Gestor.MayorNivel + 1) * (EspacioAncho + Item.KAnchoItem)
			End If
		End Function
		''' <summary>
		''' Only the largest sibling group decides the scrollable height.
		''' </summary>
		Private Function DameAlturaTotal() As Integer
			If Me.Gestor Is Nothing Then
				Return 0
			Else
				Return Me.Gestor.MaxNumHermanos() * (EspacioAlt + Item.KAlturaItem)
			End If
		End Function
		''' <summary>
		''' Rebuilds the menu for the given item, reusing one strip and clearing its old entries.
		''' Both submenus list every item. "Depèn de..." checks items in itemSelec.ItemsPadre, and
		''' the other submenu checks items whose ItemsPadre contains itemSelec. The item itself is
		''' disabled in both.
		''' </summary>
		Private Sub ReformarContextMenu(ByVal itemSelec As Item)
			If Me.ctxMenu Is Nothing Then
				Me.ctxMenu = New ContextMenuStrip()
			Else
				Me.ctxMenu.Items.Clear()
			End If

			'Añadimos el "titulo" del menú:
			Dim Titulo As New ToolStripLabel(itemSelec.Nombre)
			' Derives a bold copy of the label's own font for the title.
			Titulo.Font = New Font(Titulo.Font, FontStyle.Bold)
			Me.ctxMenu.Items.Add(Titulo)
			Me.ctxMenu.Items.Add(New ToolStripSeparator())

			'Submenús:
			Dim padres As New ToolStripMenuItem("Depèn de...")
			Dim hijos As New ToolStripMenuItem("És dependència de...")
			Me.ctxMenu.Items.Add(padres)
			Me.ctxMenu.Items.Add(hijos)

			For Each it As Item In Me.Gestor.DameListaItems()
				'Como padre:
				Dim padre As New ToolStripMenuItem(it.Nombre)

				'Como hijo:
				Dim hijo As New ToolStripMenuItem(it.Nombre)

				padres.DropDownItems.Add(padre)
				hijos.DropDownItems.Add(hijo)


				If it Is itemSelec Then
					'No puede enlazarse consigo mismo:
					padre.Enabled = False
					hijo.Enabled = False
				Else
					If itemSelec.ItemsPadre.Contains(it) Then
						padre.Checked = True
					End If
					If it.ItemsPadre.Contains(itemSelec) Then
						hijo.Checked = True
					End If
				End If

			Next
		End Sub
		''' <summary>
		''' Only the first item whose box contains the point is handled. The tooltip is hidden
		''' before the gestor reacts, and the panel is repainted afterwards.
		''' </summary>
		Private Sub EvneniaPert_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick
			If Me.Gestor Is Nothing Then Exit Sub
			For Each it As Item In Me.Gestor.DameListaItems()
				If it.MarcoItem.Contains(e.X, e.Y) Then
					Me.ToolTip1.Hide(Me)
					Me.Gestor.DoubleClickItem(it)
					Me.Invalidate()
					Exit Sub
				End If
			Next
		End Sub
		Private Sub EvneniaPert_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
			If Not Me.Gestor Is Nothing Then
				' Arrows are drawn first so the boxes painted afterwards cover the line ends.
				For Each it As Item In Me.Gestor.DameListaItems()
					For Each itHijo As Item In it.ItemsPadre
						'Pintamos las flechas de conexion:
						If it.Porcentaje > 0 Then
							e.Graphics.DrawLine(Me.penFlecha, itHijo.PuntoDerecho, it.PuntoIzquierdo)
						Else
							e.Graphics.DrawLine(Me.penFlechaDisc, itHijo.PuntoDerecho, it.PuntoIzquierdo)
						End If
					Next
				Next

				For Each it As Item In Me.Gestor.DameListaItems()
					'Creamos el brush para el fondo del item:
					Dim b As Brush = Me.DameBrushBarra(it, it.MarcoItem)

					'Pintamos el fondo de cada item:
					e.Graphics.FillRectangle(b, it.MarcoItem)
					' A new gradient brush is created per item per paint, so it is disposed at
					' once.
					b.Dispose()

					'Pintamos la imagen de cada item:
					e.Graphics.DrawImage(it.Imagen, it.MarcoImagen)

					'Si está seleccionado, le ponemos un marco:
					If it.Seleccionado AndAlso Me.MostrarSeleccion Then
						e.Graphics.DrawRectangle(Me.penSeleccion, it.MarcoItem)
					End If

					'Pintamos el texto de cada item:
					Dim rectTexto As New Rectangle(it.MarcoItem.X - 30, it.MarcoItem.Bottom, _
												   it.MarcoItem.Width + EspacioAncho, EspacioAlt)
					e.Graphics.DrawString(it.Nombre, Me.fuenteBold, Brushes.Black, rectTexto, Me.formatString)
				Next
			End If
		End Sub

		''' <summary>
		''' The first item hit ends the search, whichever button was used; selection happens only
		''' while MostrarSeleccion is True.
		''' </summary>
		Private Sub EvneniaPert_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
			If Me.Gestor Is Nothing Then Exit Sub
			'Buscamos el item sobre el que se ha hecho clik:
			For Each it As Item In Me.Gestor.DameListaItems()
				If it.MarcoItem.Contains(e.X, e.Y) Then
					If MostrarSeleccion Then
						Me.Gestor.SeleccionarItem(it)
						Me.Invalidate()
					End If
					If e.Button = Windows.Forms.MouseButtons.Right Then
						Exit Sub
					Else
						Exit For
					End If
				End If
			Next

		End Sub
		''' <summary>
		''' Entering a different item invalidates only the old and new boxes, so the hover shading
		''' updates without a full repaint. Leaving all items clears the tooltip, the hover item and
		''' the hand cursor.
		''' </summary>
		Private Sub EvneniaPert_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
			If Me.Gestor Is Nothing Then Exit Sub
			For Each it As Item In Me.Gestor.DameListaItems()
				Dim rect As Rectangle = it.MarcoItem
				If rect.Contains(e.X, e.Y) Then
					it.EstablecerToolTip(Me, Me.ToolTip1)
					If Not it Is ItemMouseOver Then
						If Not ItemMouseOver Is Nothing Then
							Dim r As New Rectangle()
							r = ItemMouseOver.MarcoItem
							Me.Invalidate(r)
						End If
						ItemMouseOver = it
						Me.Invalidate(rect)
					End If
					Me.Cursor = Cursors.Hand
					Exit Sub
				End If
			Next
			Me.ToolTip1.SetToolTip(Me, "")
			If Not Me.ItemMouseOver Is Nothing Then
				Dim rect As Rectangle = Me.ItemMouseOver.MarcoItem
				Me.Invalidate(rect)
				Me.ItemMouseOver = Nothing
			End If
			Me.Cursor = Cursors.Default
		End Sub

		''' <summary>
		''' Scroll properties are updated first so ActualizaPosiciones uses the LargeChange for the
		''' new size.
		''' </summary>
		Private Sub EvneniaPert_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
			ActualizarPropiedadesScrollHoriz()
			ActualizarPropiedadesScrollVert()

			ActualizaPosiciones()
			Me.Invalidate()
		End Sub

		Private Sub EvneniaPert_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
			ActualizarPropiedadesScrollHoriz()
			ActualizarPropiedadesScrollVert()

			ActualizaPosiciones()
			Me.Invalidate()
		End Sub

		''' <summary>
		''' Every scroll step recomputes all positions and repaints the whole panel.
		''' </summary>
		Private Sub HScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScroll1.ValueChanged
			ActualizaPosiciones()
			Me.Invalidate()
		End Sub

		Private Sub VScroll1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScroll1.ValueChanged
			ActualizaPosiciones()
			Me.Invalidate()
		End Sub

		''' <summary>
		''' Selects by priority: first the first item partly done (between 0 and 100), then the
		''' first not-started item with at least one parent at 100, then the first item without
		''' parents. Gestor must be set; it is not checked here.
		''' </summary>
		Friend Sub SeleccionarItemActual()
			'Si hay algun item pendiente de ejecutar lo seleccionamos:
			For Each it As Item In Me.Gestor.DameListaItems()
				If it.Porcentaje <> 0 AndAlso it.Porcentaje <> 100 Then
					Me.Gestor.SeleccionarItem(it)
					Exit Sub
				End If
			Next

			'Si hay alguno pendiente que debe de estar ya en ejecución, lo seleccionamos:
			For Each it As Item In Me.Gestor.DameListaItems()
				If it.Porcentaje = 0 Then
					For Each itPadre As Item In it.ItemsPadre
						If itPadre.Porcentaje = 100 Then
							'Puede ejecutarse:
							Me.Gestor.SeleccionarItem(it)
							Exit Sub
						End If
					Next
				End If
			Next

			'Seleccionamos el primero que no tenga padres:
			For Each it As Item In Me.Gestor.DameListaItems()
				If it.ItemsPadre.Count = 0 Then
					Me.Gestor.SeleccionarItem(it)
					Exit Sub
				End If
			Next

		End Sub
	End Class
End Namespace
