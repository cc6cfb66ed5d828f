Namespace TextBoxes
    ''' <summary>
    ''' A checkbox painted by its own code so it can sit on a transparent background. The base paint
    ''' runs first, and the box and mark are drawn over it.
    ''' </summary>
    Friend Class TextoCheckBoxHeredado
        Inherits CheckBox

        ''' <summary>
        ''' Establecemos el color de fondo a transparente
        ''' </summary>
        ''' <value>CheckBoxHeredado</value>
        <System.ComponentModel.DefaultValue(GetType(Color), "Transparent")> _
        Overrides Property BackColor() As System.Drawing.Color
            Get
                ' The override exists to give the designer a Transparent default matching the
                ' constructor.
                Return MyBase.BackColor
            End Get
            Set(ByVal value As System.Drawing.Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Sub New()
            ' DoubleBuffer together with AllPaintingInWmPaint avoids flicker. UserPaint makes
            ' OnPaint do the drawing.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(ControlStyles.ResizeRedraw, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            ' SupportsTransparentBackColor must be enabled before Transparent is assigned, or
            ' Windows Forms rejects the colour with an ArgumentException.
            Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

            Me.SuspendLayout()
            Me.BackColor = Color.Transparent
            Me.ResumeLayout(False)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim estado As Windows.Forms.VisualStyles.CheckBoxState        'Estado del control
            Dim area As Rectangle = GetCheckBoxRectangle()   'Área donde colocar el control

            'Asignamos el estado inicial del control
            If Me.Enabled Then
                ' The box is always drawn unchecked; DrawCheckState adds the mark, so the
                ' renderer's own check glyph is never used.
                estado = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal
            Else
                estado = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedDisabled
            End If

            'Dibujamos el control
            System.Windows.Forms.CheckBoxRenderer.DrawCheckBox(e.Graphics, area.Location, estado)
            DrawCheckState(e.Graphics, area)
        End Sub

        ''' <summary>
        ''' Obtiene donde se pinta un determinado control
        ''' </summary>
        ''' <returns>Rectanglo donde lo establece</returns>
        ''' <remarks>Según el tipo de control calculamos unas coordenadas o, por defecto, establecemos unas generales
        ''' para todos los controles</remarks>
        Protected Function GetCheckBoxRectangle() As System.Drawing.Rectangle
            ' By default the 12 pixel box sits at (0, 2), which is what TopLeft keeps.
            Dim coordenadaX As Integer = 0          'Coordenada X donde colocar el control
            Dim coordenadaY As Integer = 2          'Coordenada Y donde colocar el control
            Dim extension As Integer = 12           'Tamaño del cuadrado en el que entra el control

            'Para cada propiedad asignada al control comprobamos donde debe ir y establecemos unas coordenadas
            Select Case CheckAlign
                Case ContentAlignment.TopLeft
                Case ContentAlignment.TopCenter
                    ' Centred on the width, e.g. width 100 gives floor(88 / 2) - 1 = 43.
                    coordenadaX = ToInt32((Me.Width - extension) / 2) - 1
                Case ContentAlignment.TopRight
                    ' Leaves 2 pixels at the right edge, e.g. width 100 gives 86.
                    coordenadaX = Me.Width - extension - 2
                Case ContentAlignment.MiddleLeft
                    ' Centred on the height, e.g. height 20 gives floor(8 / 2) - 1 = 3.
                    coordenadaY = ToInt32((Me.Height - extension) / 2) - 1
                Case ContentAlignment.MiddleCenter
                    coordenadaX = ToInt32((Me.Width - extension) / 2) - 1
                    coordenadaY = ToInt32((Me.Height - extension) / 2) - 1
                Case ContentAlignment.MiddleRight
                    coordenadaX = Me.Width - extension - 2
                    coordenadaY = ToInt32((Me.Height - extension) / 2) - 1
                Case ContentAlignment.BottomCenter
                    coordenadaX = ToInt32((Me.Width - extension) / 2) - 1
                    coordenadaY = Me.Height - extension - 2
                Case ContentAlignment.BottomLeft
                    coordenadaY = Me.Height - extension - 2
                Case ContentAlignment.BottomRight
                    coordenadaX = Me.Width - extension - 2
                    coordenadaY = Me.Height - extension - 2
            End Select
            'Establecemos unas coordenadas por defecto si no ha coincidido con ninguna propiedad
            Return New Rectangle(coordenadaX, coordenadaY, extension, extension)
        End Function


        ''' <summary>
        ''' Dibujamos el estado del control
        ''' </summary>
        ''' <param name="graph">Instancia de la clase Graphics donde se pinta el control</param>
        ''' <param name="rect">Donde pintamos el control</param>
        ''' <remarks>En función del estado del control lo desmarcamos o marcamos añadiendo un punto. Si es indeterminado
        ''' le aplicamos un color más oscuro</remarks>
        Private Sub DrawCheckState(ByVal graph As Graphics, ByVal rect As Rectangle)
            Dim lapiz As System.Drawing.Pen     'Lápiz para dibujar el control
            Dim coordenadas() As PointF         'Array que contiene las coordenadas de la X
            Dim relleno As Brush                'Objeto para dibujar el control
            Dim porRellenar As Rectangle

            'En función del estado del control se marca o desmarca quitando o añadiendo un punto al centro
            Select Case Me.CheckState
                ' The nine points form one connected zig-zag that draws a tick three pixels thick
                ' inside the box.
                Case CheckState.Checked
                    If Me.Enabled Then
                        lapiz = Pens.Black
                    Else
                        lapiz = Pens.DimGray
                    End If
                    'Coordenadas del control
                    coordenadas = New PointF() {
                         New PointF(rect.X + 3, rect.Y + 5),
                         New PointF(rect.X + 5, rect.Y + 7),
                         New PointF(rect.X + 9, rect.Y + 3),
                         New PointF(rect.X + 9, rect.Y + 4),
                         New PointF(rect.X + 5, rect.Y + 8),
                         New PointF(rect.X + 3, rect.Y + 6),
                         New PointF(rect.X + 3, rect.Y + 7),
                         New PointF(rect.X + 5, rect.Y + 9),
                         New PointF(rect.X + 9, rect.Y + 5)
                        }
                    'Pintamos el contorno del control
                    graph.DrawLines(lapiz, coordenadas)

                ' Indeterminate fills a square inset 3 pixels, which is 7 by 7 for the 12 pixel
                ' box.
                Case CheckState.Indeterminate
                    If Me.Enabled Then
                        relleno = Brushes.Black
                    Else
                        relleno = Brushes.DimGray
                    End If
                    'Coordenadas del control
                    porRellenar = New Rectangle(rect.X + 3, rect.Y + 3, rect.Width - 5, rect.Height - 5)

                    'Pintamos el área del control con el relleno
                    graph.FillRectangle(relleno, porRellenar)
                ' Unchecked leaves the empty box drawn by the renderer.
                Case Else
                    'No se pinta
            End Select
        End Sub


        ''' <summary>
        ''' Pasamos de double a integer
        ''' </summary>
        ''' <param name="value">Valor double a pasar</param>
        ''' <returns>El valor en entero</returns>
        ''' <remarks></remarks>
        Function ToInt32(ByVal value As Double) As Integer
            ' This floors instead of rounding, so negatives go down, e.g. width 9 gives (9 - 12) /
            ' 2 = -1.5, which becomes -2, and the centred X is -3.
            Return Decimal.ToInt32(Decimal.Floor(CDec(value)))
        End Function
    End Class
End Namespace
