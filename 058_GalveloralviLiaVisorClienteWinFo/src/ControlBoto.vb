' Places a field on the page as a clickable area drawn with a blue dashed outline, sized and
' positioned from the given rectangle, whose click or Enter key reports a click to the field
' through NotifyClick. It edits nothing, so the clipboard operations do nothing and ValorEditat
' returns the field's current value.
Imports Galvelor.alviLia.Visor.Negocio
Public Class ControlBoto
    Inherits ControlBase

#Region "Constructor"

    Public Sub New(ByVal app As Aplicacion, ByVal c As Camp, ByVal rect As Rectangle, ByVal zoom As Double)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_aplicacio = app
        m_camp = c
        CanviaLocalitzacio(rect, zoom)
    End Sub

#End Region

#Region "Canvi tamany o escala"

    Public Overrides Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double)
        MyBase.CanviaLocalitzacio(rect, zoom)
        ' Size and position come straight from rect without applying zoom here.
        Me.Size = New Size(rect.Width, rect.Height)
        Me.Location = rect.Location
    End Sub

#End Region

#Region "Ops. clipboard"

    Public Overrides Sub CopiarContingut()
    End Sub

    Public Overrides Sub EnganxarContingut()
    End Sub

    Public Overrides Sub TallarContingut()
    End Sub

#End Region

    Public Overrides ReadOnly Property ValorEditat() As String
        Get
            Return m_camp.Valor
        End Get
    End Property

    Private Sub ControlBoto_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        If e.KeyData = Keys.Enter Then
            m_camp.NotifyClick()
        Else
            ' Every key other than Enter goes to the base class's field navigation.
            TractaMovimentCamps(e.KeyData)
        End If
    End Sub

    Private Sub ControlBoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        m_camp.NotifyClick()
    End Sub

    Private Sub ControlBoto_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim g As Graphics
        g = e.Graphics
        Dim p As New Pen(Color.Blue, 1)
        p.DashStyle = Drawing2D.DashStyle.Dash
        ' Width - 1 and Height - 1 keep the right and bottom edges of the 1-pixel outline inside
        ' the client area.
        g.DrawRectangle(p, 0, 0, Me.Width - 1, Me.Height - 1)
        p.Dispose()
    End Sub

End Class
