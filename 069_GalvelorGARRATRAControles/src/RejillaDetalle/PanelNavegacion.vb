' A navigation variant of PanelBotones docked at the top, with no padding, a default height of 24
' and a vertical blue gradient as background. It inherits the child tracking, so it collapses to
' zero height when none of its controls is visible.
Imports System.ComponentModel

Namespace RejillaDetalle
''' <summary>
''' Panel para contener botones de navegación.
''' </summary>
<Designer(GetType(PanelBotonesDesigner)), _
ToolboxItem(False), DesignTimeVisible(True)> _
Public Class PanelNavegacion
    Inherits PanelBotones

#Region "#Constructores"
    Public Sub New()
        MyBase.New()
        Name = "pnNavegacion"
        Padding = New Padding(0)
        Dock = DockStyle.Top
        TabIndex = 3
    End Sub
#End Region

#Region "Métodos protegidos"
    ''' <summary>
    ''' This value replaces the base 41 both in the base constructor and when ActualizaVisibilidad
    ''' restores the height.
    ''' </summary>
    Protected Overrides Function AlturaPorDefecto() As Integer
        Return 24
    End Function
#End Region

#Region "#Sobrecarga de pintado de fondo"
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The guard skips the gradient when the panel is collapsed to zero height, because
        ' LinearGradientBrush rejects an empty rectangle.
        If Width > 0 AndAlso Height > 0 Then
            Dim rect As New Rectangle(0, 0, Width, Height)

            Using blend As New Drawing2D.LinearGradientBrush(rect, _
                                                           Color.FromArgb(121, 165, 187), _
                                                           Color.FromArgb(25, 102, 187), _
                                                           Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(blend, rect)
            End Using
        Else
            MyBase.OnPaintBackground(e)
        End If
    End Sub
#End Region


End Class
End Namespace
