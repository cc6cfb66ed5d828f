' Draws the timeline half of a Gantt chart as a Windows Forms control. Each item from the assigned
' GestorItems gets a striped row, a gradient bar placed by its start time and duration, and elbow
' arrows from its predecessors. Horizontal position comes from FechaInicio and PixelesPorHora, and
' vertical position from the item's Orden, AltoItem and the scroll offset PrimerPixelVisible. The
' same row and bar geometry is reused for painting, tooltip hit tests and click selection. The
' layout properties only store values, so whoever changes them must invalidate the control. Clicks
' and double clicks are passed on to the GestorItems and then repainted.
Option Strict On
Option Explicit On 

Imports System.Drawing
Imports System.Drawing.Drawing2D


Namespace Scheduler.Gantt
    Friend Class DiagramaGantt
        Inherits System.Windows.Forms.Control

        ''' <summary>
        ''' Date and time that maps to X = 0; every bar and calendar day is positioned relative to
        ''' it.
        ''' </summary>
        Dim mFechaInicio As Date
        ''' <summary>
        ''' Horizontal zoom. It also picks the calendar mode: above 0.85 is weekly, above 0.2 is
        ''' monthly, and anything lower is yearly.
        ''' </summary>
        Dim mPixelesPorHora As Single
        ''' <summary>
        ''' Vertical scroll offset in pixels, subtracted from every row and bar Y so rows above it
        ''' move off the top.
        ''' </summary>
        Dim mPrimerPixelVisible As Integer
        ''' <summary>
        ''' Row height in pixels; a bar takes the row minus 5 pixels of margin above and below.
        ''' </summary>
        Dim mAltoItem As Integer

        Dim _gestor As GestorItems = Nothing

        ''' <summary>
        ''' When True, Saturdays are shaded like Sundays in the calendar background.
        ''' </summary>
        Dim bSabadosFestivos As Boolean

        ''' <summary>
        ''' Brushes are created once and reused on every paint, instead of being allocated per row.
        ''' </summary>
        Private brAlternado As SolidBrush
        Private brSeleccion As SolidBrush

        Public Sub New()

            '
            'Llamada necesaria para el Diseñador de Windows Forms.
            '
            InitializeComponent()

            'inicializaciones necesarias tras la llamada a InitializeComponent()
            brAlternado = New SolidBrush(Util.ColorAlternado)
            brSeleccion = New SolidBrush(Util.ColorSeleccion)
            bSabadosFestivos = True

            ' Brushes are released when the control is disposed, since nothing else owns them.
            AddHandler Me.Disposed, AddressOf LiberarPinceles

        End Sub

        Private Sub LiberarPinceles(ByVal sender As Object, ByVal e As System.EventArgs)
            brAlternado.Dispose()
            brSeleccion.Dispose()
        End Sub

        ''' <summary>
        ''' Source of items and selection; while it is Nothing the control paints nothing and
        ''' ignores the mouse.
        ''' </summary>
        Public Property Gestor() As GestorItems
            Get
                Return _gestor
            End Get
            Set(ByVal Value As GestorItems)
                _gestor = Value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(True)> _
        Public Property SabadosFestivos() As Boolean
            Get
                Return bSabadosFestivos
            End Get
            Set(ByVal Value As Boolean)
                bSabadosFestivos = Value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property FechaInicio() As Date
            Get
                Return mFechaInicio
            End Get
            Set(ByVal Value As Date)
                mFechaInicio = Value
            End Set
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property PixelesPorHora() As Single
            Get
                Return mPixelesPorHora
            End Get
            Set(ByVal Value As Single)
                mPixelesPorHora = Value
            End Set
        End Property

        ''' <summary>
        ''' Changing the offset does not repaint by itself; the owner must invalidate so rows and
        ''' bars move.
        ''' </summary>
        Public Property PrimerPixelVisible() As Integer
            Get
                Return mPrimerPixelVisible
            End Get
            Set(ByVal Value As Integer)
                mPrimerPixelVisible = Value
            End Set
        End Property

        Public Property AltoItem() As Integer
            Get
                Return mAltoItem
            End Get
            Set(ByVal Value As Integer)
                mAltoItem = Value
            End Set
        End Property

        ''' <summary>
        ''' Painting order matters: row backgrounds first, then the calendar (weekend shading and
        ''' lines cover the stripes), then bars and arrows on top.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)

            If Not Me.Gestor Is Nothing Then
                Try
                    Dim rect As Rectangle

                    Dim gr As Graphics = e.Graphics

                    'pinto el fondo
                    Dim t As Item
                    For Each t In Me.Gestor.DameListaItems()
                        rect = Me.ObtenerRectanguloFila(t)
                        If t.Seleccionado Then
                            gr.FillRectangle(Me.brSeleccion, rect)
                        Else
                            ' Unselected rows alternate by Orden: even rows use the alternate
                            ' colour and odd rows use white.
                            If t.Orden Mod 2 = 0 Then
                                gr.FillRectangle(Me.brAlternado, rect)
                            Else
                                gr.FillRectangle(Brushes.White, rect)
                            End If
                        End If
                    Next

                    'pinto el calendario
                    Me.PintarCalendario(gr)

                    'pinto los items
                    Dim tarea As Item
                    For Each tarea In Me.Gestor.DameListaItems()
                        Dim rectTarea As Rectangle = Me.ObtenerRectanguloBarra(tarea)

                        'dibujo la barra
                        Dim brHoraBarra As Brush = DameBrushBarra(tarea, rectTarea)
                        gr.FillRectangle(brHoraBarra, rectTarea)
                        gr.DrawRectangle(Pens.Black, rectTarea)
                        ' DameBrushBarra creates a new gradient brush per bar, so it is disposed
                        ' here right after use.
                        brHoraBarra.Dispose()

                        'pinto las dependencias
                        For Each predecesor As Item In tarea.ItemsPadre
                            Dim rectPredecesora As Rectangle = Me.ObtenerRectanguloBarra(predecesor)

                            Dim ptPred As Point
                            ' The arrow path starts 4 pixels inside the left edge of the dependent
                            ' bar, at its top.
                            ptPred.X = rectTarea.X + 4
                            ptPred.Y = rectTarea.Y


                            Dim ptPred2 As Point
                            ptPred2.X = rectTarea.X + 4
                            ' Goes up or down to the vertical middle of the predecessor bar, then
                            ' across to its right end, which forms an elbow.
                            ptPred2.Y = rectPredecesora.Y + CInt(CDbl(rectPredecesora.Height) / 2)

                            Dim ptPred3 As Point
                            ptPred3.X = rectPredecesora.X + rectPredecesora.Width
                            ptPred3.Y = rectPredecesora.Y + CInt(CDbl(rectPredecesora.Height) / 2)

                            gr.DrawLines(Pens.Black, New Point() {ptPred, ptPred2, ptPred3})

                            'dibujo la punta de la flecha
                            gr.DrawLine(Pens.Black, ptPred, New Point(ptPred.X - 3, ptPred.Y - 6))
                            gr.DrawLine(Pens.Black, ptPred, New Point(ptPred.X + 3, ptPred.Y - 6))
                        Next
                    Next

                    gr.DrawLine(Pens.Black, 0, 0, Me.Width, 0)

                Catch ex As Exception
                    ' Any drawing exception is shown in a message box instead of leaving the paint
                    ' handler.
                    MsgBox(ex.ToString)
                End Try

            End If

        End Sub

        ''' <summary>
        ''' Picks the bar colour from progress: 0 gives grey, exactly 100 gives green, and any other
        ''' value gives gold to orange. The selected item gets both gradient stops darkened by
        ''' Util.Oscurecer with 40. The caller owns the returned brush and must dispose it.
        ''' </summary>
        Private Function DameBrushBarra(ByVal t As Item, ByVal rect As Rectangle) As System.Drawing.Brush
            Dim b As Drawing.Brush

            If t.Porcentaje = 0 Then
                'brush gris
                If Me.Gestor.ItemSeleccionado Is t Then
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Util.Oscurecer(Color.White, 40), Util.Oscurecer(Color.LightGray, 40), LinearGradientMode.Vertical)
                Else
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.White, Color.LightGray, LinearGradientMode.Vertical)
                End If
            ElseIf t.Porcentaje = 100 Then
                If Me.Gestor.ItemSeleccionado Is t Then
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Util.Oscurecer(Color.LightGreen, 40), Util.Oscurecer(Color.Green, 40), LinearGradientMode.Vertical)
                Else
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.LightGreen, Color.Green, LinearGradientMode.Vertical)
                End If
            Else
                'brush amarilla
                If Me.Gestor.ItemSeleccionado Is t Then
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Util.Oscurecer(Color.Gold, 40), Util.Oscurecer(Color.DarkOrange, 40), LinearGradientMode.Vertical)
                Else
                    b = New System.Drawing.Drawing2D.LinearGradientBrush(rect, Color.Gold, Color.DarkOrange, LinearGradientMode.Vertical)
                End If
            End If

            Return b
        End Function

        ''' <summary>
        ''' Sunday is always a holiday and Saturday only when SabadosFestivos is set. For other days
        ''' the function ends without a Return, so it yields the Boolean default, False.
        ''' </summary>
        Private Function EsFestivo(ByVal fecha As Date) As Boolean
            If fecha.DayOfWeek = DayOfWeek.Saturday AndAlso Me.SabadosFestivos Then
                Return True
            ElseIf fecha.DayOfWeek = DayOfWeek.Sunday Then
                Return True
            End If
        End Function


        ''' <summary>
        ''' Example: with Inicio 30 hours after FechaInicio and 2 pixels per hour, X = 60. With
        ''' Orden 3, AltoItem 20 and no scroll, Y = 2 * 20 + 5 = 45 and Height = 10.
        ''' </summary>
        Private Function ObtenerRectanguloBarra(ByVal t As Item) As Rectangle
            Dim rect As New Rectangle

            rect.X = CInt(CDbl(t.Inicio.Subtract(Me.FechaInicio).TotalHours) * Me.PixelesPorHora)
            rect.Y = (t.Orden - 1) * Me.mAltoItem + 5 - Me.mPrimerPixelVisible
            rect.Width = CInt((Convert.ToSingle(t.DuracionHoras) * Me.PixelesPorHora))
            rect.Height = Me.mAltoItem - 10

            ' A very short item, for example 0.2 hours at 2 pixels per hour, rounds to width 0. It
            ' is widened to 1 so it remains visible and the gradient brush gets a non-empty
            ' rectangle.
            If rect.Width = 0 Then
                rect.Width = 1
            End If

            Return rect
        End Function

        ''' <summary>
        ''' The full-width band for the item's row, used for background painting and click hit
        ''' testing. Unlike the bar, it has no 5-pixel margins.
        ''' </summary>
        Private Function ObtenerRectanguloFila(ByVal t As Item) As Rectangle
            Dim rect As New Rectangle

            rect.X = 0
            rect.Y = (t.Orden - 1) * Me.mAltoItem - Me.mPrimerPixelVisible
            rect.Width = Me.Width
            rect.Height = mAltoItem

            If rect.Width = 0 Then
                rect.Width = 1
            End If

            Return rect

        End Function

        Private Sub PintarCalendario(ByVal gr As Graphics)
            Dim AnchoDiaEnPixeles As Single = 24 * Me.PixelesPorHora
            Dim fecha As Date
            Dim pos As Single
            ' Height of the painted item area: all rows minus the part scrolled off the top.
            ' Vertical lines and shading stop there.
            Dim PixelesTotales As Integer = Me.Gestor.DameListaItems.Count * Me.AltoItem - Me.PrimerPixelVisible

            'calculo la fecha a partir de la cual comenzar a dibujar
            If Me.PixelesPorHora > 0.85 Then
                fecha = Me.FechaInicio.AddDays(-8) 'Lunes
                pos = -8 * AnchoDiaEnPixeles
            ElseIf Me.PixelesPorHora > 0.2 Then
                fecha = Me.FechaInicio.AddDays(-31) 'mes
                pos = -31 * AnchoDiaEnPixeles
            Else
                fecha = Me.FechaInicio.AddDays(-365) 'anyo
                pos = -365 * AnchoDiaEnPixeles
            End If


            ' Moves to the next midnight so every day column is aligned to whole days. Example: at
            ' 1 pixel per hour with FechaInicio at 06:00, pos starts at -192, the 18 hours to
            ' midnight add 18, and the first column starts at -174.
            pos += CSng(fecha.AddDays(1).Date.Subtract(fecha).TotalHours) * Me.PixelesPorHora
            fecha = fecha.AddDays(1).Date()
            Do While pos < Me.Width
                'pinto los fines de semana en gris, sólo visible en vista semanal o menor
                If Me.PixelesPorHora > 0.2 AndAlso Me.EsFestivo(fecha) Then
                    gr.FillRectangle(Brushes.Gainsboro, pos, 0, AnchoDiaEnPixeles, PixelesTotales)
                End If

                'pinto lineas verticales
                If Me.PixelesPorHora > 0.85 Then
                    If fecha.DayOfWeek = DayOfWeek.Monday Then
                        'si es lunes dibujo una linea
                        gr.DrawLine(Pens.Black, pos, 0, pos, PixelesTotales)
                    End If
                ElseIf Me.PixelesPorHora > 0.2 Then
                    'si general, y es el día 1 del mes, pinto la linea
                    If fecha.Day = 1 Then
                        gr.DrawLine(Pens.Black, pos, 0, pos, PixelesTotales)
                    End If
                Else
                    If fecha.Day = 1 AndAlso fecha.Month = 1 Then
                        gr.DrawLine(Pens.Black, pos, 0, pos, PixelesTotales)
                    End If
                End If


                'pinto la hora actual
                If fecha.Date = Now.Date Then
                    ' The current-time marker uses only whole hours, so it jumps once per hour
                    ' within today's column.
                    Dim posAhora As Integer = CInt((pos + Now.Hour * Me.PixelesPorHora))
                    gr.FillRectangle(Brushes.Blue, posAhora, 0, 2, PixelesTotales)
                End If

                fecha = fecha.AddDays(1)
                pos += AnchoDiaEnPixeles
            Loop
        End Sub

        ''' <summary>
        ''' Only bars are hit-tested here, not whole rows. The first bar under the pointer shows its
        ''' tooltip and a hand cursor, and empty space clears both.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Me.Gestor Is Nothing Then Return

            For Each t As Item In Me.Gestor.DameListaItems
                If Me.ObtenerRectanguloBarra(t).Contains(e.X, e.Y) Then
                    t.EstablecerToolTip(Me, ToolTip1)
                    Me.Cursor = Cursors.Hand
                    Return
                End If
            Next

            'quito el tooltip en el momento que salgo de la zona
            Me.ToolTip1.SetToolTip(Me, "")
            Me.Cursor = Cursors.Default
        End Sub

        Public Event ItemGanttSeleccionado As EventHandler
        ''' <summary>
        ''' A click anywhere in an item's row selects it through the GestorItems, notifies listeners
        ''' and repaints. Only the first matching row is used.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            If Me.Gestor Is Nothing Then Return

            For Each t As Item In Me.Gestor.DameListaItems
                If Me.ObtenerRectanguloFila(t).Contains(e.X, e.Y) Then
                    Me.Gestor.SeleccionarItem(t)
                    RaiseEvent ItemGanttSeleccionado(Me, New EventArgs)
                    Me.Invalidate()
                    Return
                End If
            Next
        End Sub

        ''' <summary>
        ''' A double click hides any open tooltip before the GestorItems handles the item, then
        ''' repaints.
        ''' </summary>
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If Me.Gestor Is Nothing Then Return

            For Each t As Item In Me.Gestor.DameListaItems
                If Me.ObtenerRectanguloFila(t).Contains(e.X, e.Y) Then
                    Me.ToolTip1.Hide(Me)
                    Me.Gestor.DoubleClickItem(t)
                    Me.Invalidate()
                    Return
                End If
            Next
        End Sub
    End Class
End Namespace
