' A tab control paints its own tabs. On left or right alignment it rotates the tab text, and it
' draws the selected tab taller. Disabled pages are drawn in grey text and cannot be selected.
' Each page is hooked to its EnabledChanged event when added and unhooked when removed, so a
' change in its enabled state triggers a repaint.
Imports System.Drawing.Drawing2D

Namespace Seleccion
    Public Class TabControlCustom
        Inherits TabControl

        Public Sub New()
            MyBase.New()
            ' OnDrawItem is called for each tab only when the draw mode is an owner-draw mode.
            Me.DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub


        ' Colorea las pestañas y maneja el formato de la disposición del texto
        Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
            MyBase.OnDrawItem(e)

            Dim TabItem As TabPage = Me.TabPages(e.Index)
            Dim TabRect As Rectangle = Me.GetTabRect(e.Index)
            Dim IsTextLeftRight As Boolean = (Me.Alignment = TabAlignment.Left OrElse Me.Alignment = TabAlignment.Right)

            ' For side tabs, the origin moves to the tab centre and the drawing turns 270° on the
            ' left or 90° on the right. The rectangle is then centred on the origin with width and
            ' height swapped. For a 20×80 tab, that gives (-40, -10, 80, 20).
            If IsTextLeftRight Then
                Dim rotateAngle As Single = 90
                If Me.Alignment = TabAlignment.Left Then rotateAngle = 270
                Dim cp As New PointF(CSng(TabRect.Left + (TabRect.Width / 2)), CSng(TabRect.Top + (TabRect.Height / 2)))
                e.Graphics.TranslateTransform(cp.X, cp.Y)
                e.Graphics.RotateTransform(rotateAngle)
                TabRect = New Rectangle(CInt(-(TabRect.Height / 2)), CInt(-(TabRect.Width / 2)), TabRect.Height, TabRect.Width)
            End If

            Dim br As New SolidBrush(TabItem.ForeColor)
            Dim brBack As New SolidBrush(TabItem.BackColor)
            Dim sf As New System.Drawing.StringFormat()
            sf.FormatFlags = System.Drawing.StringFormatFlags.NoWrap

            If Not TabItem.Enabled Then br.Color = SystemColors.GrayText
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            sf.Trimming = StringTrimming.None

            ' Si está seleccionada hay que distinguirla
            If e.State = DrawItemState.Selected Then
                ' The selected tab's background starts 1 px higher and ends 2 px lower than the
                ' others. The text rectangle is then reset to one pixel short of the normal
                ' height.
                Dim rctSelected As New Rectangle(TabRect.X, TabRect.Y - 1, TabRect.Width, TabRect.Height + 3)

                ' Dibuja el fondo más grande que el resto
                e.Graphics.FillRectangle(brBack, rctSelected)
                rctSelected.Height = TabRect.Height - 1
                e.Graphics.DrawString(TabItem.Text, TabItem.Font, br, rctSelected, sf)
            Else
                e.Graphics.FillRectangle(brBack, TabRect)
                e.Graphics.DrawString(TabItem.Text, TabItem.Font, br, TabRect, sf)
            End If

            'Descarto cualquier transformación
            e.Graphics.ResetTransform()
            br.Dispose()
            brBack.Dispose()
            sf.Dispose()
        End Sub


        ''' <summary>
        ''' Cancelling here keeps a disabled page from being shown, whether it is chosen by mouse or
        ''' by keyboard.
        ''' </summary>
        Protected Overrides Sub OnSelecting(ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
            MyBase.OnSelecting(e)

            ' Si se intenta seleccionar una no activa, la cancelamos
            If Not e.TabPage.Enabled Then e.Cancel = True
        End Sub


        ''' <summary>
        ''' The handler must be removed again in OnControlRemoved, so that a removed page no longer
        ''' calls back into this control.
        ''' </summary>
        Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
            Dim page As TabPage = CType(e.Control, TabPage)
            If page IsNot Nothing Then
                AddHandler page.EnabledChanged, AddressOf tabPage_EnabledChanged
            End If
            MyBase.OnControlAdded(e)
        End Sub


        Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
            Dim page As TabPage = CType(e.Control, TabPage)
            If page IsNot Nothing Then
                RemoveHandler page.EnabledChanged, AddressOf tabPage_EnabledChanged
            End If
            MyBase.OnControlRemoved(e)
        End Sub


        ''' <summary>
        ''' The tab is redrawn so that its text colour follows the page's new enabled state.
        ''' </summary>
        Private Sub tabPage_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim page As TabPage = CType(sender, TabPage)
            CType(page.Parent, TabControl).Invalidate(page.ClientRectangle)
        End Sub
    End Class
End Namespace
