' Keeps a date header, a diagram, an item grid, two scrollbars and a zoom trackbar in step. The
' date range, the first visible date and the row height are held here, and the setters push them
' into the child controls and then recompute the scrollbars. The zoom is stored only in
' TrackPixelesHora, as hundredths of a pixel per hour. The scrollbar and trackbar ValueChanged
' handlers feed back into the same setters, and a selection in the diagram or the grid repaints
' the other.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Scheduler.Gantt
Friend Class EvneniaGantt
#Region " Windows.Forms Designer generated code "
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()
        FechaInicio = Now 
        ' The FechaInicio assignment above ran while both other dates were still at their default
        ' minimum, so its setter already pushed them forward; these lines then set them
        ' explicitly.
        FechaFin = mFechaInicio.AddDays(7)
        PrimeraFechaVisible = mFechaInicio
        PixelesPorHora = 0.4 
        AltoItem = 20
    End Sub
#End Region

    Private mFechaInicio As Date
    Private mPrimeraFechaVisible As Date
    Private mFechaFin As Date
    Private mAltoItem As Integer

    <Browsable(True), DefaultValue(20)> _
    Public Property AltoItem() As Integer
        Get
            Return mAltoItem
        End Get
        Set(ByVal Value As Integer)

            ' The row height is mirrored into the diagram and the grid, and the vertical scroll
            ' range depends on it.
            If Value > 0 Then
                mAltoItem = Value
                DiagrGantt.AltoItem = Value
                GridItems1.AltoItem = Value
                ActualizarPropiedadesScrollVert()
            Else
                Throw New Exception("La propiedad alto item debe ser mayor que cero.")
            End If

        End Set
    End Property

    <DefaultValue(True)> _
    Public Property SabadosFestivos() As Boolean
        Get
            Return DiagrGantt.SabadosFestivos 
        End Get
        Set(ByVal Value As Boolean)
            DiagrGantt.SabadosFestivos = Value 
        End Set
    End Property

    <Browsable(True), DefaultValue(GetType(Single), "0.4")> _
    Public Property PixelesPorHora() As Single
        Get
            ' The value is read back from the trackbar, so the zoom is rounded to 0.01 px/h; for
            ' example, 0.456 is stored as 46 and reads 0.46.
            Return CSng(TrackPixelesHora.Value / 100)
        End Get
        Set(ByVal Value As Single)

            If Value > 0 Then
                TrackPixelesHora.Value = CInt(100 * Value)
                CabecGantt.PixelesPorHora = Value
                DiagrGantt.PixelesPorHora = Value
                ActualizarPropiedadesScrollHoriz()
            Else
                Throw New Exception("La propiedad píxeles por hora debe ser mayor que cero.")
            End If

        End Set
    End Property


    <Browsable(False), _
    DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden)> _
    Public Property FechaInicio() As Date
        Get
            Return mFechaInicio
        End Get
        Set(ByVal Value As Date)

            mFechaInicio = Value

            ' Keeps the end after the start by extending it to one week, and drags the first
            ' visible date forward to the new start.
            If mFechaInicio > mFechaFin Then mFechaFin = mFechaInicio.AddDays(7)
            If mFechaInicio > mPrimeraFechaVisible Then PrimeraFechaVisible = mFechaInicio
            ActualizarPropiedadesScrollHoriz()
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden)> _
     Public Property FechaFin() As Date
        Get
            Return mFechaFin
        End Get
        Set(ByVal Value As Date)

            mFechaFin = Value

            ' If the new end precedes the start, the start moves to a week before it, and a first
            ' visible date past the end resets to the start.
            If mFechaInicio > mFechaFin Then mFechaInicio = mFechaFin.AddDays(-7)
            If mPrimeraFechaVisible > mFechaFin Then PrimeraFechaVisible = mFechaInicio
            ActualizarPropiedadesScrollHoriz()
        End Set
    End Property

    <Browsable(False), _
    DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden)> _
     Public Property PrimeraFechaVisible() As Date
        Get
            Return mPrimeraFechaVisible
        End Get
        Set(ByVal Value As Date)

            ' Only the upper bound is checked here; the value becomes the x = 0 date of both the
            ' header and the diagram.
            If Value <= mFechaFin Then

                mPrimeraFechaVisible = Value
                CabecGantt.FechaInicio = Value
                DiagrGantt.FechaInicio = Value
                ActualizarPropiedadesScrollHoriz()

            Else
                Throw New Exception("La primera fecha visible debe estar entre la fecha de inicio y la fecha de fin.")
            End If

        End Set
    End Property

    Friend Sub Refrescar()

        ' Recomputing both ranges lets the vertical one pick up the grid's current NumeroTareas.
        DiagrGantt.Invalidate()
        GridItems1.Invalidate()
        ActualizarPropiedadesScrollVert()
        ActualizarPropiedadesScrollHoriz()

    End Sub

    Friend Sub AsignarGestor(ByVal gestorIts As GestorItems)

        DiagrGantt.Gestor = gestorIts
        GridItems1.Gestor = gestorIts

    End Sub

#Region " Control de Scrolls "

    Private Sub ActualizarPropiedadesScrollHoriz()

        ' Before layout gives the diagram a width, and for an empty date range, the ratio below
        ' would divide by zero.
        If DiagrGantt.Width = 0 Then Exit Sub

        Dim DuracionTotalDiagrama As Double = mFechaFin.Subtract(mFechaInicio).TotalHours

        If DuracionTotalDiagrama = 0 Then Exit Sub

        ' This is the ratio of full chart width to visible width, and scrollbar units are
        ' hundredths of a visible width. For example, 1 px/h over 30 days (720 h) in a 360 px
        ' diagram gives 2, so Maximum is 200 with LargeChange 100; a first visible date 180 h
        ' after the start gives a value of 2*100*180/720 = 50.
        Dim Razon As Double = PixelesPorHora * DuracionTotalDiagrama / DiagrGantt.Width

        If Razon >= 1 Then

            HScrollBar1.Enabled = True
            HScrollBar1.LargeChange = 100
            HScrollBar1.SmallChange = 1
            HScrollBar1.Maximum = CInt(Razon * 100)

            Dim ValorScroll As Double = Razon * 100 * mPrimeraFechaVisible.Subtract(mFechaInicio).TotalHours / DuracionTotalDiagrama

            ' The value is clamped because ScrollBar.Value throws outside Minimum..Maximum.
            If ValorScroll < HScrollBar1.Minimum Then
                HScrollBar1.Value = 0
            ElseIf ValorScroll > HScrollBar1.Maximum Then
                HScrollBar1.Value = HScrollBar1.Maximum 
            Else
                HScrollBar1.Value = CInt(ValorScroll)
            End If

        Else
            HScrollBar1.Enabled = False
            HScrollBar1.Maximum = 0
            HScrollBar1.Value = 0
        End If

        CabecGantt.Invalidate()
        DiagrGantt.Invalidate()
    End Sub

    Private Sub ActualizarPropiedadesScrollVert()

        If DiagrGantt.Height = 0 Then Exit Sub

        ' Vertical units are pixels: the total height of all rows against the visible height of
        ' the diagram.
        Dim Altura As Integer = (GridItems1.NumeroTareas * AltoItem)
        Dim Razon As Double = Altura / DiagrGantt.Height

        If Razon >= 1 Then
            VScrollBar1.Enabled = True
            VScrollBar1.LargeChange = DiagrGantt.Height
            VScrollBar1.Maximum = Altura
            DiagrGantt.Invalidate()
        Else
            ' When all rows fit, both panels return to the top so no row stays hidden.
            VScrollBar1.Enabled = False
            VScrollBar1.Maximum = 0
            VScrollBar1.Value = 0
 
            DiagrGantt.PrimerPixelVisible = 0
            GridItems1.PrimerPixelVisible = 0
        End If

        DiagrGantt.Invalidate()
        GridItems1.Invalidate()

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles HScrollBar1.ValueChanged

        Dim DuracionTotalDiagrama As Double = mFechaFin.Subtract(mFechaInicio).TotalHours
        ' This inverts the horizontal mapping and reduces to Value * duration / Maximum hours; for
        ' example, 50 of 200 over 720 h gives 180 h. The setter writes the value back, which
        ' raises this handler again only if the rounded value changed.
        Dim PrimeraFecha As Date = mFechaInicio.AddHours(((HScrollBar1.Value / 100) * (DuracionTotalDiagrama / (HScrollBar1.Maximum / 100))))

        PrimeraFechaVisible = PrimeraFecha

    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles VScrollBar1.ValueChanged

        ' Diagram and grid share the same first pixel row so their rows stay aligned.
        DiagrGantt.PrimerPixelVisible = VScrollBar1.Value
        GridItems1.PrimerPixelVisible = VScrollBar1.Value

        DiagrGantt.Invalidate()
        GridItems1.Invalidate()

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TrackPixelesHora.ValueChanged

        CabecGantt.PixelesPorHora = CSng(TrackPixelesHora.Value / 100)
        DiagrGantt.PixelesPorHora = CSng(TrackPixelesHora.Value / 100)

        ActualizarPropiedadesScrollHoriz()

    End Sub

#End Region

    Private Sub DiagrGantt_ItemGanttSeleccionado(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles DiagrGantt.ItemGanttSeleccionado

        ' A selection in either panel repaints the other so both show the same highlight.
        GridItems1.Invalidate()

    End Sub

    Private Sub GridItems1_ItemGanttSeleccionado(ByVal sender As Object, ByVal e As EventArgs) _
    Handles GridItems1.ItemGanttSeleccionado

        DiagrGantt.Invalidate()

    End Sub

    ''' <summary>
    ''' A resize changes both visible extents, so both ratios are recomputed.
    ''' </summary>
    Private Sub DiagrGantt_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagrGantt.SizeChanged
        ActualizarPropiedadesScrollHoriz()
        ActualizarPropiedadesScrollVert()
    End Sub

    Private Sub pnCabeceraGridItems_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnCabeceraGridItems.Paint
        e.Graphics.DrawLine(Pens.Black, 30, 0, 30, pnCabeceraGridItems.Height)
    End Sub
End Class
End Namespace
