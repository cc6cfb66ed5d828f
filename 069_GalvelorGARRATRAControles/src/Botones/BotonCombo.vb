' Implements a split button. Its main area behaves as a normal push button. When
' MostrarBotonDesplegable is on, a strip on the right opens the ContextMenuStrip held in
' MenuDesplegable. Mouse, keyboard and focus overrides all set the State property, which repaints
' only when the PushButtonState actually changes. OnPaint then draws the separator and arrow over
' the base painting. PushButtonWidth is the strip width shared by PaintArrow and the hit tests.
' skipNextOpen lets the menu's Closing handler suppress the next MostrarMenuDesplegable call, so
' the click that dismisses the menu does not reopen it.
Imports System.Windows.Forms.VisualStyles

Namespace Botones
    Friend Class BotonCombo
        ' Variables miembro
        Private mnDesplegable As ContextMenuStrip = Nothing
        ''' <summary>
        ''' Last visual state set through State. PaintArrow reads it to decide on the separator, and
        ''' the focus and mouse handlers read it so that Pressed and Disabled are left alone.
        ''' </summary>
        Private estadoBoton As PushButtonState
        ''' <summary>
        ''' Set by MenuDesplegable_Closing when the menu closes from a click over the arrow strip.
        ''' The next MostrarMenuDesplegable call, from the mouse or the Down key, clears it and
        ''' returns without showing the menu.
        ''' </summary>
        Private skipNextOpen As Boolean = False
        Private bMostrarBotonDesplegable As Boolean = False
        ''' <summary>
        ''' When False, the separator is still drawn while the button is Hot or Pressed.
        ''' </summary>
        Private bMostrarLineaSeparadora As Boolean = True

        ' Constructores
        Sub New()
            ' Establecemos el estado inicial del estilo del botón
            estadoBoton = PushButtonState.Normal

            ' Ajustes predeterminados en el botón para acercarlo al de Office
            Me.UseCompatibleTextRendering = False
            Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.TextAlign = Drawing.ContentAlignment.MiddleLeft
            Me.TextImageRelation = TextImageRelation.ImageBeforeText
            Me.ImageAlign = Drawing.ContentAlignment.MiddleLeft

            ' Ajustes predeterminados para eliminamos el efecto 'over' que se produce al ponernos sobre
            ' el botón normal y corriente.
            Me.BackColor = Color.Transparent
            Me.FlatAppearance.BorderColor = Color.Black
            Me.FlatAppearance.BorderSize = 1
            Me.FlatAppearance.MouseDownBackColor = Color.Transparent
            Me.FlatAppearance.MouseOverBackColor = Color.Transparent

            InitializeComponent()
        End Sub

        ' Propiedades
        <System.ComponentModel.DefaultValue(False)> _
        Public Property MostrarBotonDesplegable() As Boolean
            Get
                Return bMostrarBotonDesplegable
            End Get
            Set(ByVal Value As Boolean)
                If Value <> bMostrarBotonDesplegable Then
                    bMostrarBotonDesplegable = Value

                    If Value Then
                        ' The 8-pixel right padding keeps the text and the auto-size measurement
                        ' clear of the arrow strip. Turning the arrow off removes the padding
                        ' again.
                        Me.Padding = New Padding(0, 0, 8, 0)
                    Else
                        Me.Padding = New Padding(0, 0, 0, 0)
                    End If

                    If bMostrarBotonDesplegable Then
                        ' AutoSizeMode is only set when enabling the arrow. Turning the arrow off
                        ' leaves AutoSizeMode as it was.
                        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                    End If

                    ' The parent lays out again so an auto-sized button can grow or shrink to the
                    ' new padding. A button with no parent just keeps the value.
                    If Not Me.Parent Is Nothing Then
                        Me.Parent.PerformLayout()
                    End If
                End If
            End Set
        End Property

        <System.ComponentModel.DefaultValue(True)> _
        Public Property MostrarLineaSeparadora() As Boolean
            Get
                Return bMostrarLineaSeparadora
            End Get
            Set(ByVal Value As Boolean)
                If Value <> bMostrarLineaSeparadora Then
                    bMostrarLineaSeparadora = Value

                    If Not Me.Parent Is Nothing Then
                        Me.Parent.PerformLayout()
                    End If
                End If
            End Set
        End Property

        <System.ComponentModel.DefaultValue(GetType(ContextMenuStrip), "Nothing")> _
        Public Property MenuDesplegable() As ContextMenuStrip
            Get
                Return mnDesplegable
            End Get
            Set(ByVal Value As ContextMenuStrip)
                ' Only stores the reference. The Closing handler is attached each time the menu is
                ' shown, not here.
                mnDesplegable = Value
            End Set
        End Property

        Friend Property State() As PushButtonState
            Get
                Return estadoBoton
            End Get
            Set(ByVal Value As PushButtonState)
                ' Invalidating only on a real change means repeated assignments from the handlers
                ' below cause no extra repaints.
                If Not estadoBoton.Equals(Value) Then
                    estadoBoton = Value
                    Me.Invalidate()
                End If
            End Set
        End Property

        Private ReadOnly Property PushButtonWidth() As Integer
            Get
                If MostrarBotonDesplegable Then
                    ' Width in pixels of the arrow strip, used by PaintArrow and by the hit tests
                    ' in OnMouseDown, OnMouseUp and MenuDesplegable_Closing. A value of 0 removes
                    ' the strip from all of them.
                    Return 14
                Else
                    Return 0
                End If
            End Get
        End Property

        ' Overrides
        Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
            ' Marking Down as an input key makes it reach OnKeyDown instead of being used for
            ' focus navigation.
            If keyData = Keys.Down Then
                Return True
            End If

            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
            ' Focus gives the Default look, but a press in progress or the disabled look is kept.
            If Not (Me.State = PushButtonState.Pressed) And Not (Me.State = PushButtonState.Disabled) Then
                Me.State = PushButtonState.Default
            End If

            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal kevent As KeyEventArgs)
            If kevent.KeyCode = Keys.Down Then
                ' Down opens the menu from the keyboard and passes through the same skipNextOpen
                ' check as a mouse click.
                MostrarMenuDesplegable()

            ElseIf kevent.KeyCode = Keys.Space And kevent.Modifiers = Keys.None Then
                ' Space shows the pressed look only when no modifier is held. OnKeyUp restores the
                ' normal look.
                Me.State = PushButtonState.Pressed
            End If

            MyBase.OnKeyDown(kevent)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal kevent As KeyEventArgs)
            ' If a mouse button is still held, the pressed look stays, so releasing Space during a
            ' mouse press does not clear it.
            If kevent.KeyCode = Keys.Space AndAlso Control.MouseButtons = Windows.Forms.MouseButtons.None Then
                Me.State = PushButtonState.Normal
            End If

            MyBase.OnKeyUp(kevent)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
            If Me.State <> PushButtonState.Pressed AndAlso Me.State <> PushButtonState.Disabled Then
                Me.State = PushButtonState.Normal
            End If

            MyBase.OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            ' No hacemos nada si hacemos click con el botón derecho o central
            If mevent.Button <> Windows.Forms.MouseButtons.Left Then
                Exit Sub
            End If

            ' Clicks to the right of this threshold fall on the arrow strip. With the strip
            ' hidden, the threshold is Width minus the border, e.g. 99 for Width 100 and border 1.
            ' No client X from 0 to 99 exceeds it, so every left click presses the button.
            If mevent.Location.X > Me.Width - Me.PushButtonWidth - Me.FlatAppearance.BorderSize Then
                MostrarMenuDesplegable()
            Else
                Me.State = PushButtonState.Pressed
            End If

            MyBase.OnMouseDown(mevent)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
            If Me.State <> PushButtonState.Pressed AndAlso Me.State <> PushButtonState.Disabled Then
                Me.State = PushButtonState.Hot
            End If

            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
            ' Leaving the button drops Hot or Pressed. It returns to Default when focused so the
            ' focus look remains.
            If Me.State <> PushButtonState.Disabled Then
                If Me.Focused Then
                    Me.State = PushButtonState.Default
                Else
                    Me.State = PushButtonState.Normal
                End If
            End If

            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            ' While the menu is still open, the draw state is left to MenuDesplegable_Closing,
            ' which calls SetButtonDrawState itself.
            If (Me.MenuDesplegable Is Nothing) OrElse (Not Me.MenuDesplegable.Visible) Then
                SetButtonDrawState()

                Dim rectClient As Rectangle = Me.ClientRectangle
                ' The click area is the client rectangle minus the border on each side and minus
                ' the arrow strip. For 100 by 23 with border 1 and the arrow shown, this covers X
                ' 1 to 84 and Y 1 to 21.
                rectClient.Inflate(-Me.FlatAppearance.BorderSize, -Me.FlatAppearance.BorderSize)
                rectClient.Width -= Me.PushButtonWidth

                ' For Flat style, Click is raised here and only when the release is over the text
                ' part. Releasing over the arrow strip does not fire it.
                If Me.FlatStyle = FlatStyle.Flat AndAlso rectClient.Contains(PointToClient(Cursor.Position)) Then
                    ' Lanzamos el evento OnClick
                    Me.OnClick(New EventArgs)
                End If
            End If

            ' Dejamos que el boton reciba el evento del raton siempre y cuando no se trate del
            ' FlatStyle Flat
            If (Me.FlatStyle <> FlatStyle.Flat) Then
                ' Other styles get the base mouse-up handling. Flat skips it, so it gets Click
                ' only from the test above.
                MyBase.OnMouseUp(mevent)
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
            ' The base paints the button first so the separator and arrow end up on top.
            MyBase.OnPaint(pevent)

            ' Dibujamos la flecha que completa el boton
            PaintArrow(pevent.Graphics)
        End Sub

        ' Métodos privados
        Private Sub PaintArrow(ByVal g As Graphics)
            If (Not Me.MostrarBotonDesplegable) Then
                Return
            End If

            Dim rect As Rectangle = Me.ClientRectangle

            ' Dibujamos el borde izquiero antes que los demás
            If Me.MostrarLineaSeparadora OrElse Me.State = PushButtonState.Hot OrElse Me.State = PushButtonState.Pressed Then
                ' The separator sits just left of the arrow strip, with its ends inset by three
                ' border widths. With border 1 on a 100 by 23 button, it runs from (85,3) to
                ' (85,20).
                Dim pointTop As New Point(rect.Right - Me.PushButtonWidth - Me.FlatAppearance.BorderSize, (Me.FlatAppearance.BorderSize * 2) + Me.FlatAppearance.BorderSize)
                Dim pointBottom As New Point(rect.Right - Me.PushButtonWidth - Me.FlatAppearance.BorderSize, rect.Bottom - (Me.FlatAppearance.BorderSize * 2) - Me.FlatAppearance.BorderSize)
                g.DrawLine(SystemPens.ButtonShadow, pointTop, pointBottom)
                ' A second line in ButtonFace, one pixel to the left, pairs with the shadow line
                ' to form the separator.
                pointTop.X -= 1
                pointBottom.X -= 1
                g.DrawLine(SystemPens.ButtonFace, pointTop, pointBottom)
            End If

            ' Calculamos el rectangulo en el que pintar la flecha
            Dim arrowRect As Rectangle = New Rectangle(rect.Right - Me.PushButtonWidth - Me.FlatAppearance.BorderSize, (Me.FlatAppearance.BorderSize * 2) + Me.FlatAppearance.BorderSize, Me.PushButtonWidth, rect.Height - ((Me.FlatAppearance.BorderSize * 2) + Me.FlatAppearance.BorderSize) * 2)

            ' The arrow box uses the same insets. With border 1 and height 23 it starts at X 85, Y
            ' 3 and is 14 wide and 17 high, so the centre lands at X 92 and about Y 12.
            Dim centerPoint = New Point(arrowRect.Left + (arrowRect.Width / 2), arrowRect.Top + (arrowRect.Height / 2))
            centerPoint.X += arrowRect.Width Mod 2 ' Ajustamos la posicion un pixel a la derecha si el ancho es impar
            ' The three points form a downward triangle 5 pixels wide whose tip is 2 pixels below
            ' the centre.
            Dim arrow As Point() = {New Point(centerPoint.X - 2, centerPoint.Y - 1), _
                                    New Point(centerPoint.X + 3, centerPoint.Y - 1), _
                                    New Point(centerPoint.X, centerPoint.Y + 2)}


            If Me.Enabled Then
                g.FillPolygon(SystemBrushes.ControlText, arrow)
            Else
                g.FillPolygon(Brushes.Gray, arrow)
            End If
        End Sub

        Private Sub MostrarMenuDesplegable()
            ' Si se ha mostrado a el menu desplegable al clicar en la parte de la flecha, no entramos
            ' aquí al desactivarse el flag. Solo se ejecutará cuando clicemos en la parte de texto
            ' del boton y debe de mostrarse el mismo.
            If Me.skipNextOpen Then
                Me.skipNextOpen = False
                Return
            End If

            ' The button keeps the pressed look while the menu is up. With no menu assigned, it
            ' stays pressed until the next mouse or focus change.
            Me.State = PushButtonState.Pressed

            If (Me.MenuDesplegable IsNot Nothing) Then
                ' The handler is attached on each showing and removed in MenuDesplegable_Closing,
                ' so each open holds one subscription.
                AddHandler Me.MenuDesplegable.Closing, AddressOf Me.MenuDesplegable_Closing
                ' Anchored at the button's bottom-right corner and opening below to the left, so
                ' the menu's right edge lines up with the button's.
                Me.MenuDesplegable.Show(Me, New Point(Me.Width, Me.Height), ToolStripDropDownDirection.BelowLeft)
            End If
        End Sub

        Private Sub MenuDesplegable_Closing(ByVal sender As Object, ByVal e As ToolStripDropDownClosingEventArgs)
            If (Me.MenuDesplegable IsNot Nothing) Then
                RemoveHandler Me.MenuDesplegable.Closing, AddressOf Me.MenuDesplegable_Closing
            End If

            ' Replaces the Pressed look set when the menu opened with Hot, Default or Normal,
            ' based on the cursor position.
            SetButtonDrawState()

            ' Other close reasons, such as picking an item or pressing a key, leave skipNextOpen
            ' unchanged.
            If e.CloseReason = ToolStripDropDownCloseReason.AppClicked Then
                ' This zone matches the press test in OnMouseDown. Example with Width 100 and
                ' border 1: X above 85 arms the flag.
                Me.skipNextOpen = PointToClient(Cursor.Position).X > (Width - PushButtonWidth - Me.FlatAppearance.BorderSize)
            End If
        End Sub

        Private Sub SetButtonDrawState()
            Dim rect As Rectangle = ClientRectangle

            ' Unlike the click test in OnMouseUp, this area includes the arrow strip, so hovering
            ' over the arrow also gives Hot.
            rect.Inflate(-Me.FlatAppearance.BorderSize, -Me.FlatAppearance.BorderSize)

            If rect.Contains(PointToClient(Cursor.Position)) Then
                State = PushButtonState.Hot

            ElseIf Focused Then
                State = PushButtonState.Default

            Else
                State = PushButtonState.Normal
            End If
        End Sub
    End Class
End Namespace
