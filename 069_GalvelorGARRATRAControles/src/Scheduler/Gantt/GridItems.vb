' Paints the list half of the Gantt chart: a fixed 30-pixel grey column with each item's order
' number, then the item name on alternating or selected row backgrounds. It reads items and
' selection from the same GestorItems as the timeline and uses the same row formula, Orden,
' AltoItem and PrimerPixelVisible, so both halves line up when given equal values. Unlike the
' timeline, changing AltoItem or PrimerPixelVisible repaints this control directly. Clicks select
' and double clicks hand the item to the GestorItems, then repaint.
Option Strict On
Option Explicit On 

Imports System.Drawing


Namespace Scheduler.Gantt
Friend Class GridItems
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Width in pixels of the order-number column; the name area starts to its right.
    ''' </summary>
    Dim posLineaVertical As Integer = 30
    Dim mPrimerPixelVisible As Integer = 0

    Dim mAltoItem As Integer = 20

    Dim _gestor As GestorItems = Nothing

    Private brAlternado As SolidBrush
    Private brSeleccion As SolidBrush
    Private brGris As SolidBrush

    Public Sub New()

        '
        'Llamada necesaria para el Diseñador de Windows Forms.
        '
        InitializeComponent()

        'inicializaciones necesarias tras la llamada a InitializeComponent()
        Me.brAlternado = New SolidBrush(Util.ColorAlternado)
        Me.brSeleccion = New SolidBrush(Util.ColorSeleccion)
        Me.brGris = New SolidBrush(Color.FromKnownColor(KnownColor.Control))

        ' The dark back colour remains visible below the last row, where nothing is painted.
        Me.BackColor = Color.DimGray

        AddHandler Me.Disposed, AddressOf LiberarPinceles

    End Sub

    Private Sub LiberarPinceles(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.brAlternado.Dispose()
        Me.brSeleccion.Dispose()
        Me.brGris.Dispose()
    End Sub

    Public Property Gestor() As GestorItems
        Get
            Return _gestor
        End Get
        Set(ByVal Value As GestorItems)
            _gestor = Value
        End Set
    End Property

    Public Property AltoItem() As Integer
        Get
            Return mAltoItem
        End Get
        Set(ByVal Value As Integer)
            mAltoItem = Value
            ' Refresh repaints right away, while the scroll setter below only queues a repaint
            ' with Invalidate.
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Returns zero when no GestorItems is assigned, instead of failing.
    ''' </summary>
    Public ReadOnly Property NumeroTareas() As Integer
        Get
            If Me.Gestor Is Nothing Then
                Return 0
            Else
                Return Me.Gestor.DameListaItems.Count
            End If
        End Get
    End Property

    Public Property PrimerPixelVisible() As Integer
        Get
            Return mPrimerPixelVisible
        End Get
        Set(ByVal Value As Integer)
            mPrimerPixelVisible = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Example: with Orden 1, AltoItem 20 and PrimerPixelVisible 15, Y = -15, so only the bottom 5
    ''' pixels of the first row are shown.
    ''' </summary>
    Private Function ObtenerRectanguloFila(ByVal t As Item) As Rectangle
        Return New Rectangle() _
        With { _
            .X = 0, _
            .Y = CInt((t.Orden - 1) * Me.mAltoItem) - Me.mPrimerPixelVisible, _
            .Width = Me.Width, _
            .Height = CInt(Me.mAltoItem) _
        }
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' Painting needs a positive row height and an assigned GestorItems; otherwise only the
        ' base painting happens.
        If Not Me.mAltoItem <= 0 AndAlso Not Me.Gestor Is Nothing Then
            Dim gr As Graphics = e.Graphics

            Dim fm As New System.Drawing.StringFormat
            fm.LineAlignment = StringAlignment.Center
            fm.Alignment = StringAlignment.Center

            Dim textFormat As New System.Drawing.StringFormat
            textFormat.LineAlignment = StringAlignment.Center
            textFormat.Alignment = StringAlignment.Near
            textFormat.FormatFlags = StringFormatFlags.NoWrap
            textFormat.Trimming = StringTrimming.EllipsisCharacter

            ' Height of the rows still visible after scrolling; the grey number column is filled
            ' only that far.
            Dim nPixeles As Integer = Me.Gestor.DameListaItems.Count * Me.AltoItem - Me.PrimerPixelVisible

            gr.FillRectangle(Me.brGris, 0, 0, Me.posLineaVertical, nPixeles)

            Dim t As Item
            For Each t In Me.Gestor.DameListaItems

                Dim posY As Integer = CInt((t.Orden - 1) * Me.mAltoItem) - Me.mPrimerPixelVisible

                'pinto la columna secuencial
                Dim rectOrden As Rectangle = Me.ObtenerRectanguloFila(t)
                Dim rectFicha As New Rectangle(0, rectOrden.Y, Me.posLineaVertical, rectOrden.Height)

                'pinto la columna de la ficha
                rectOrden.Offset(Me.posLineaVertical, 0)
                rectOrden.Width -= Me.posLineaVertical


                If t.Orden Mod 2 = 0 Then
                    gr.FillRectangle(Me.brAlternado, rectOrden)
                Else
                    gr.FillRectangle(Brushes.White, rectOrden)
                End If

                ' Selection is painted over the stripe.
                If t.Seleccionado Then
                    gr.FillRectangle(Me.brSeleccion, rectOrden)
                End If


                'pinto el borde
                gr.DrawLine(Pens.Black, Me.posLineaVertical, posY, Me.posLineaVertical, posY + Me.AltoItem)
                gr.DrawLine(Pens.Black, 0, posY + Me.AltoItem - 1, Me.posLineaVertical, posY + Me.AltoItem - 1)

                gr.DrawString(t.Orden.ToString, Util.Fuente, Brushes.Black, rectFicha, fm)


                ' The name is inset 5 pixels from the column line. It is skipped when the control
                ' is too narrow to leave any width.
                rectOrden.X += 5
                rectOrden.Width -= 5
                If rectOrden.Width > 0 Then
                    gr.DrawString(t.Nombre, Util.Fuente, Brushes.Black, rectOrden, textFormat)
                End If
            Next
            gr.DrawLine(Pens.Black, 0, 0, Me.Width, 0)

            ' Both StringFormat objects are created on each paint, so they are disposed before it
            ' ends.
            fm.Dispose()
            textFormat.Dispose()

        End If

    End Sub

    Public Event ItemGanttSeleccionado As EventHandler
    ''' <summary>
    ''' Hit testing uses the full row width, including the number column. The first matching row is
    ''' selected through the GestorItems, and ItemGanttSeleccionado lets the owner sync the other
    ''' half.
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

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)

        If Me.Gestor Is Nothing Then Return

        For Each t As Item In Me.Gestor.DameListaItems
            If Me.ObtenerRectanguloFila(t).Contains(e.X, e.Y) Then
                Me.Gestor.DoubleClickItem(t)
                Me.Invalidate()
                Return
            End If
        Next

    End Sub


End Class

End Namespace
