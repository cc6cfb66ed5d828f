' Paints a two-band date ruler above a Gantt diagram: a middle line splits the control, the upper
' band labels long periods and the lower band short ones, each marked by a vertical tick.
' FechaInicio is the date at x = 0 and PixelesPorHora is the zoom. Both are plain stored values
' read on each paint, so the caller must invalidate after changing them. OnPaint draws the split
' line and calls PintarFechas, which picks a scale from the zoom and walks across the width one
' day at a time.
Imports System.ComponentModel
Imports System.Threading

Namespace Scheduler.Gantt
Friend Class CabeceraGantt
#Region " Windows.Forms Designer generated code "
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub
#End Region

    Private mFechaInicio As DateTime
    <Browsable(False)> _
    Public Property FechaInicio() As DateTime
        Get
            Return mFechaInicio
        End Get
        Set(ByVal Value As DateTime)
            mFechaInicio = Value
        End Set
    End Property

    Private mPixelesPorHora As Single 
    <Browsable(False)> _
    Public Property PixelesPorHora() As Single 
        Get
            Return mPixelesPorHora
        End Get
        Set(ByVal Value As Single )
            mPixelesPorHora = Value
        End Set
    End Property

    ''' <summary>
    ''' An exception while drawing is shown in a message box instead of escaping the paint handler.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e) 
        Try
            Dim g As Graphics = e.Graphics
            g.DrawLine(Pens.Black, 0, CInt(Height / 2), Width, CInt(Height / 2))
            PintarFechas(g)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Private Sub PintarFechas(ByVal gr As Graphics)

        ' Despite its name, this holds the width of one day in pixels; for example, 1 px per hour
        ' gives 24.
        Dim AnchuraHora As Single = 24 * PixelesPorHora  
        Using sf As New StringFormat

        Dim DesdeX As Single
        Dim fechaMostrar As DateTime


        ' Zoom thresholds are: above 0.85 px/h, weeks over days; above 0.2 px/h, months over
        ' weeks; otherwise years over months. The walk starts 8, 31 or 365 days before FechaInicio
        ' at a negative x, so a period that began left of the edge still gets its tick and a label
        ' box reaching into view.
        If PixelesPorHora > 0.85 Then

            fechaMostrar = FechaInicio.AddDays(-8)
            DesdeX = -8 * AnchuraHora  

        ElseIf PixelesPorHora > 1.0 / 5 Then

            fechaMostrar = FechaInicio.AddDays(-31)
            DesdeX = -31 * AnchuraHora  

        Else

            fechaMostrar = FechaInicio.AddDays(-365)
            DesdeX = -365 * AnchuraHora  

        End If

        ' Snap to the next midnight so every step lands on a whole day. For example, at 1 px/h
        ' with FechaInicio at 10:00, the start is 8 days earlier at 10:00 with x = -192; midnight
        ' is 14 hours later, so x becomes -178.
        DesdeX += CSng(fechaMostrar.AddDays(1).Date.Subtract(fechaMostrar).TotalHours * PixelesPorHora)  
        fechaMostrar = fechaMostrar.AddDays(1).Date

        sf.LineAlignment = StringAlignment.Center
        sf.Alignment = StringAlignment.Center

        ' There is one iteration per day, but ticks and labels are drawn only on days that open a
        ' period.
        While DesdeX < Width

            If PixelesPorHora > 0.85 Then

                If fechaMostrar.DayOfWeek = DayOfWeek.Monday Then
                    gr.DrawLine(Pens.Black, DesdeX, 0, DesdeX, Height \ 2)
                    Dim rc As New RectangleF(DesdeX, 0, 7 * AnchuraHora, Height \ 2)
                    gr.DrawString(fechaMostrar.ToShortDateString() & " - " & fechaMostrar.AddDays(6).ToShortDateString(), Util.Fuente, Brushes.Black, rc, sf)
                End If

                gr.DrawLine(Pens.Black, DesdeX, Height \ 2, DesdeX, Height)
                Dim rc2 As New RectangleF(DesdeX, Height \ 2, AnchuraHora, Height \ 2)
                gr.DrawString(DiaDeLaSemana(fechaMostrar), Util.Fuente, Brushes.Black, rc2, sf)

            ElseIf PixelesPorHora > 1.0 / 5 Then

                If fechaMostrar.Day = 1 Then
                    gr.DrawLine(Pens.Black, DesdeX, 0, DesdeX, Height \ 2)
                    ' Month boxes use the real month length, so the label centres over 28 to 31
                    ' days.
                    Dim rc As New RectangleF(DesdeX, 0, Date.DaysInMonth(fechaMostrar.Year, fechaMostrar.Month) * AnchuraHora, Height \ 2)
                    gr.DrawString(Mes(fechaMostrar, False) & " " & fechaMostrar.Year, Util.Fuente, Brushes.Black, rc, sf)
                End If

                If fechaMostrar.DayOfWeek = DayOfWeek.Monday Then
                    gr.DrawLine(Pens.Black, DesdeX, Height \ 2, DesdeX, Height)
                    Dim rc2 As New RectangleF(DesdeX, Height \ 2, 7 * AnchuraHora, Height \ 2)
                    gr.DrawString(fechaMostrar.Day & " - " & fechaMostrar.AddDays(6).Day, Util.Fuente, Brushes.Black, rc2, sf)
                End If

            Else

                If fechaMostrar.Day = 1 AndAlso fechaMostrar.Month = 1 Then
                    gr.DrawLine(Pens.Black, DesdeX, 0, DesdeX, Height \ 2)
                    Dim anchuraAño As Integer = 365
                    If Date.IsLeapYear(fechaMostrar.Year) Then anchuraAño = 366
                    Dim rc As New RectangleF(DesdeX, 0, anchuraAño * AnchuraHora, Height \ 2)
                    gr.DrawString(fechaMostrar.Year.ToString(), Util.Fuente, Brushes.Black, rc, sf)
                End If

                If fechaMostrar.Day = 1 Then
                    ' At or below 0.09 px/h a month is about 65 px wide or less, so the short
                    ' month name is used.
                    Dim nomAbreviado As Boolean = (PixelesPorHora <= 0.09)
                    gr.DrawLine(Pens.Black, DesdeX, Height \ 2, DesdeX, Height)
                    Dim rc2 As New RectangleF(DesdeX, Height \ 2, Date.DaysInMonth(fechaMostrar.Year, fechaMostrar.Month) * AnchuraHora, Height \ 2)
                    gr.DrawString(Mes(fechaMostrar, nomAbreviado), Util.Fuente, Brushes.Black, rc2, sf)
                End If

            End If

            fechaMostrar = fechaMostrar.AddDays(1)
            DesdeX += AnchuraHora

        End While

        End Using

    End Sub

    Private Function DiaDeLaSemana(ByVal d As DateTime) As String

        ' DayOfWeek counts from Sunday = 0, the same order as the culture's AbbreviatedDayNames.
        Return Thread.CurrentThread.CurrentUICulture.DateTimeFormat.AbbreviatedDayNames(CInt(d.DayOfWeek))

    End Function

    Private Function Mes(ByVal d As DateTime, ByVal abreviado As Boolean) As String

        Dim res As String

        If abreviado Then
            ' Month is 1-based and the culture name arrays are 0-based.
            res = Thread.CurrentThread.CurrentUICulture.DateTimeFormat.AbbreviatedMonthNames(d.Month - 1)
        Else
            res = Thread.CurrentThread.CurrentUICulture.DateTimeFormat.MonthNames(d.Month - 1)
        End If

        Return res

    End Function

End Class
End Namespace
