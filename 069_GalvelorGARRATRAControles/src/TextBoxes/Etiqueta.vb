' Extends the standard label so it can paint a linear gradient background and then draw its own
' image and wrapped text over it, or optionally resize itself to fit its text. Each appearance
' property's setter invalidates the control so the change repaints at once. Text, font and size
' changes all go through AdaptVerticalSize before the base event is raised. Because that method
' sets Height and Width, it re-enters itself through OnSizeChanged, and its equality checks end
' that loop. When AplicarGradiente is False, all painting falls back to the base Label.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace TextBoxes
    <ToolboxItem(True)> Public NotInheritable Class Etiqueta
        Inherits Label

        Public Sub New()
            Font = Util.Fuente
        End Sub

        ''' <summary>
        ''' When True, the label sizes itself to its measured text on the next text, font or size
        ''' change. Toggling it only repaints and does not resize at once.
        ''' </summary>
        Private bAutoVerticalSize As Boolean = False
        <DefaultValue(False)> _
        Public Property AutoVerticalSize() As Boolean
            Get
                Return bAutoVerticalSize
            End Get
            Set(ByVal value As Boolean)
                bAutoVerticalSize = value
                Invalidate()
            End Set
        End Property

        Private mColorInicio As Color = Color.LightSteelBlue
        ''' <summary>
        ''' Obtiene o establece el color de inicio para el degradado
        ''' </summary>
        ''' <value>Color de inicio</value>
        ''' <returns>Color inicial para el degradado</returns>
        <DefaultValue(GetType(Color), "LightSteelBlue")> _
        Public Property ColorInicio() As Color
            Get
                Return mColorInicio
            End Get
            Set(ByVal value As Color)
                mColorInicio = value
                Invalidate()
            End Set
        End Property

        Private mColorFin As Color = Color.SteelBlue
        ''' <summary>
        ''' Obtiene o establece el color de fin para el degradado
        ''' </summary>
        ''' <value>Color de fin</value>
        ''' <returns>Color de fin para el degradado</returns>
        <DefaultValue(GetType(Color), "SteelBlue")> _
        Public Property ColorFin() As Color
            Get
                Return mColorFin
            End Get
            Set(ByVal value As Color)
                mColorFin = value
                Invalidate()
            End Set
        End Property

        Private mModoGradiente As LinearGradientMode = LinearGradientMode.Vertical
        ''' <summary>
        ''' Obtiene o establece el modo de degradado
        ''' </summary>
        <DefaultValue(GetType(LinearGradientMode), "Vertical")> _
        Public Property ModoGradiente() As LinearGradientMode
            Get
                Return mModoGradiente
            End Get
            Set(ByVal value As LinearGradientMode)
                mModoGradiente = value
                Invalidate()
            End Set
        End Property

        Private bAplicarGradiente As Boolean = False
        <DefaultValue(False)> _
        Public Property AplicarGradiente() As Boolean
            Get
                Return bAplicarGradiente
            End Get
            Set(ByVal value As Boolean)
                bAplicarGradiente = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            AdaptVerticalSize()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            AdaptVerticalSize()
            MyBase.OnFontChanged(e)
        End Sub

        ''' <summary>
        ''' Setting Height or Width inside AdaptVerticalSize lands back here and measures again. The
        ''' second pass finds equal sizes and changes nothing, so the recursion stops after one
        ''' extra call.
        ''' </summary>
        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            AdaptVerticalSize()
            MyBase.OnSizeChanged(e)
        End Sub

        ''' <summary>
        ''' Fills the whole client area with the gradient and returns without calling the base, so
        ''' BackColor is not painted while the gradient is on.
        ''' </summary>
        Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
            If (AplicarGradiente) Then
                Dim rect As Rectangle = New Rectangle(0, 0, Width, Height)
                Using brush As LinearGradientBrush = New LinearGradientBrush(rect, ColorInicio, ColorFin, ModoGradiente)
                    pevent.Graphics.FillRectangle(brush, rect)
                End Using
                Exit Sub
            End If

            MyBase.OnPaintBackground(pevent)
        End Sub

        ''' <summary>
        ''' With the gradient on, text is drawn by TextRenderer in a box inset 4 pixels from the
        ''' left. An image is drawn at its natural size at that left edge, with its vertical
        ''' position taken from the row of TextAlign (ImageAlign is not used). The text box is then
        ''' moved to start just right of the image.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            If (AplicarGradiente) Then
                Dim rect As Rectangle = New Rectangle(4, 0, Width - 4, Height)
                If (DameImagen() IsNot Nothing) Then
                    Dim imagen As Image = DameImagen()
                    Select Case TextAlign
                        Case ContentAlignment.BottomLeft, _
                            ContentAlignment.BottomCenter, _
                            ContentAlignment.BottomRight
                            rect.Y = Height - DameImagen.Size.Height
                        Case ContentAlignment.MiddleLeft, _
                            ContentAlignment.MiddleCenter, _
                            ContentAlignment.MiddleRight
                            ' The division gives a Double that is rounded on assignment to the
                            ' Integer field, for example (31 - 16) / 2 = 7.5 gives 8.
                            rect.Y = (Height - imagen.Height) / 2
                        Case ContentAlignment.TopLeft, _
                            ContentAlignment.TopCenter, _
                            ContentAlignment.TopRight
                            rect.Y = 0
                    End Select
                    rect.Size = DameImagen.Size
                    e.Graphics.DrawImage(imagen, rect)
                    ' Example: Height 30 and a 16x16 image with MiddleLeft give an image at (4,7).
                    ' The text box becomes X=20, Y=0, width Width-20, height 30.
                    rect.Location = New Point(rect.X + rect.Width, 0)
                    rect.Size = New System.Drawing.Size(Width - rect.X, Height)
                End If

                System.Windows.Forms.TextRenderer.DrawText(e.Graphics, _
                                            Text, Font, rect, _
                                            ForeColor, _
                                            DameFormatFlags())

                Exit Sub
            End If

            MyBase.OnPaint(e)
        End Sub

        ''' <summary>
        ''' Converts TextAlign into the matching vertical and horizontal TextRenderer flags.
        ''' WordBreak is always set so text wraps, and EndEllipsis is added only when AutoEllipsis
        ''' is on.
        ''' </summary>
        Private Function DameFormatFlags() As System.Windows.Forms.TextFormatFlags
            Dim flags As System.Windows.Forms.TextFormatFlags = TextFormatFlags.WordBreak
            If AutoEllipsis Then
                flags = flags Or TextFormatFlags.EndEllipsis
            End If

            Select Case TextAlign
                Case ContentAlignment.BottomCenter
                    flags = flags Or _
                           TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.BottomLeft
                    flags = flags Or _
                           TextFormatFlags.Bottom Or TextFormatFlags.Left
                Case ContentAlignment.BottomRight
                    flags = flags Or _
                           TextFormatFlags.Bottom Or TextFormatFlags.Right
                Case ContentAlignment.MiddleCenter
                    flags = flags Or _
                           TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.MiddleLeft
                    flags = flags Or _
                           TextFormatFlags.VerticalCenter Or TextFormatFlags.Left
                Case ContentAlignment.MiddleRight
                    flags = flags Or _
                           TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
                Case ContentAlignment.TopCenter
                    flags = flags Or _
                           TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopLeft
                    flags = flags Or _
                           TextFormatFlags.Top Or TextFormatFlags.Left
                Case ContentAlignment.TopRight
                    flags = flags Or _
                           TextFormatFlags.Top Or TextFormatFlags.Right
            End Select

            Return flags
        End Function

        ''' <summary>
        ''' The Image property wins. Otherwise the ImageList entry at ImageIndex is used only when
        ''' the index is within range. Nothing lets the text use the full width.
        ''' </summary>
        Private Function DameImagen() As Image
            If (Image IsNot Nothing) Then
                Return Image
            End If

            If (ImageList IsNot Nothing AndAlso 0 <= ImageIndex AndAlso _
                    ImageList.Images.Count > ImageIndex) Then
                Return ImageList.Images(ImageIndex)
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Measures the text wrapped at 80% of the primary screen width, rounds up, and caps the
        ''' height at 80% of the screen height. It adds 10 pixels to the width. For a 1920x1080
        ''' screen the wrap width is 1536 and the cap 864. A 120.2x18.3 measurement gives Width 131
        ''' and Height 19, so the width follows the text and not the current width.
        ''' </summary>
        Private Sub AdaptVerticalSize()
            If (Not AutoVerticalSize) Then
                Exit Sub
            End If
            ' Layout is suspended so that setting both dimensions relays the parent once, when
            ' ResumeLayout runs.
            Me.SuspendLayout()
            Dim g As Graphics = CreateGraphics()
            Dim textH, textW As Integer
            '//g.MeasureString devuelve un size de tipo float
            'no trunca el decimal
            With g.MeasureString(Text, Font, _
                                 Screen.PrimaryScreen.Bounds.Width * 0.8)
                'tengo que redondear hacia arriba para que aparezcan completamente las letras
                textH = Math.Ceiling(.Height)
                'quito el texto si es más grande que el 80% del alto de
                'la pantalla y lo ajusto a ese tamaño
                If (textH > Screen.PrimaryScreen.Bounds.Height * 0.8) Then
                    textH = Screen.PrimaryScreen.Bounds.Height * 0.8
                End If
                'tengo que redondear hacia arriba para que aparezcan completamente las letras
                textW = Math.Ceiling(.Width) + 10
            End With
            ' The Graphics from CreateGraphics must be released here because it is not inside a
            ' Using block.
            g.Dispose()
            ' Assigning only when the value differs is what stops the OnSizeChanged re-entry from
            ' resizing forever.
            If (Height <> textH) Then
                Height = textH
            End If
            If (Width <> textW) Then
                Width = textW
            End If
            Me.ResumeLayout()
        End Sub
    End Class
End Namespace
