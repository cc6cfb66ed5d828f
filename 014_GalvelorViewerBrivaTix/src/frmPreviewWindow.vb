''' <summary>
''' Shows a floating window that magnifies the part of the viewer's image under its centre, working
''' in the coordinates of the viewer's pnImage panel and pbImage box. pbPreview holds the image at
''' its own size, and mostrarPuntClientAZoom shifts pbPreview inside the form so the viewer point
''' under the form's centre appears in the middle. Load and the Show overload place the window and
''' align the image. Left-button drags move the window within the visible image, and focus returns
''' to the viewer afterwards.
''' </summary>
Public Class frmPreviewWindow
    Private _xMovpr As Integer = 0
    Private _yMovpr As Integer = 0
    Private _panStartPointPrvw As New Point
    Private _visor As EvneniaImgViewer_UC
    Public Sub New(ByRef visor As EvneniaImgViewer_UC)
        InitializeComponent()
        Me._visor = visor
        ' Wired by hand because pbPreview_MouseDown has no Handles clause; without this line the
        ' drag start point would never be recorded.
        AddHandler pbPreview.MouseDown, AddressOf pbPreview_MouseDown
    End Sub
    Public Sub ClosePreview()
        Me.Close()
    End Sub
    Public Property pbPreviewImg() As Image
        Get
            Return pbPreview.Image
        End Get
        Set(ByVal value As Image)
            Try
                Me.SuspendLayout()
                ' Assigning an image runs the Show overload below, which sizes pbPreview to the
                ' image, recentres it and shows the form if it is hidden.
                pbPreview.Image = value
                Me.Show()
                Me.ResumeLayout()
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property
    Private Sub pbPreview_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPreview.MouseEnter
        pbPreview.Cursor = Cursors.Hand
    End Sub

    Private Sub pbPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbPreview.MouseMove
        Try
            Dim pPreviewGlobal As Point
            Dim panPoint As Point
            If e.Button = Windows.Forms.MouseButtons.Left Then
                pPreviewGlobal = pbPreview.PointToScreen(New Point(e.X, e.Y))
                Dim DeltaX As Integer = e.X - _panStartPointPrvw.X
                Dim DeltaY As Integer = e.Y - _panStartPointPrvw.Y
                panPoint = New Point(DeltaX, DeltaY)
                Dim pmidFrmPreview As New Point(Me.Width / 2, Me.Height / 2)
                Dim pmidFrmPreviewImg As New Point()
                ' This is half the form's size converted into pbImage units. For example, a
                ' 200-pixel-wide form over a pbPreview twice as wide as pbImage gives 100 * 1/2 =
                ' 50.
                pmidFrmPreviewImg.X = (Me.Width / 2) * _visor.pbImage.Width / Me.pbPreview.Width
                pmidFrmPreviewImg.Y = (Me.Height / 2) * _visor.pbImage.Height / Me.pbPreview.Height
                Dim pmidFrmPrvwImg As Point = _visor.pnImage.PointToClient(Me.Location + panPoint + pmidFrmPreview)
                ' The move is accepted only when the new centre stays more than that half-size
                ' inside the visible image area, which is the smaller of panel and image;
                ' otherwise the form stays put.
                If pmidFrmPrvwImg.X > pmidFrmPreviewImg.X And (pmidFrmPrvwImg.X < Math.Min(_visor.pnImage.Width, _visor.pbImage.Width) - pmidFrmPreviewImg.X) Then
                    If (pmidFrmPrvwImg.Y > pmidFrmPreviewImg.Y) And (pmidFrmPrvwImg.Y < Math.Min(Me._visor.pnImage.Height, _visor.pbImage.Height) - pmidFrmPreviewImg.Y) Then
                        Me.Location = (Me.Location + panPoint)
                        Me.mostrarPuntClientAZoom(pmidFrmPrvwImg)
                        ' pbPreview has just moved inside the form, so the same screen point is
                        ' re-read in its new client coordinates to keep the next delta
                        ' incremental.
                        Me._panStartPointPrvw = pbPreview.PointToClient(pPreviewGlobal)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub mostrarPuntClientAZoom(ByVal p As Point)
        ' This offset puts viewer point p at the form's centre. For example, with pbImage 1000
        ' wide, pbPreview 2000 and the form 200, p.X 300 gives -300*2 + 100 = -500, so preview
        ' pixel 600 sits at x 100.
        _xMovpr = (-p.X * pbPreview.Width / _visor.pbImage.Width) + (Me.Width / 2)
        _yMovpr = (-p.Y * pbPreview.Height / _visor.pbImage.Height) + (Me.Height / 2)
        pbPreview.Location = New Point(_xMovpr, _yMovpr)
    End Sub
    Private Sub FrmPreviewWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub frmPreviewWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This is the middle of the visible image area; a 800x600 panel with a 1000x400 image
        ' gives (400, 200).
        Dim middPoint As New Point(Math.Min(_visor.pnImage.Width, _visor.pbImage.Width) / 2, Math.Min(Me._visor.pnImage.Height, _visor.pbImage.Height) / 2)
        Dim WinPreview As New Point(Me.Width / 2, Me.Height / 2)
        Dim middPointGlobal As Point = _visor.pnImage.PointToScreen(middPoint)
        Me.Location = middPointGlobal - WinPreview
        Me.mostrarPuntClientAZoom(middPoint)
    End Sub
    Public Overloads Sub Show()
        Try
            Me.pbPreview.Width = Me.pbPreview.Image.Width
            Me.pbPreview.Height = Me.pbPreview.Image.Height
        Catch ex As Exception

        End Try
        Dim pointCentreWin As New Point(CInt(Me.Width / 2 + Me.Location.X), CInt(Me.Height / 2 + Me.Location.Y))
        pointCentreWin = Me._visor.pnImage.PointToClient(pointCentreWin)
        Me.mostrarPuntClientAZoom(pointCentreWin)
        If Not Me.Visible Then MyBase.Show()
        Me._visor.Focus()
    End Sub
    Private Sub pbPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Start of a drag: the moves in pbPreview_MouseMove are measured from here.
        _panStartPointPrvw = New Point(e.X, e.Y)
    End Sub
    Public Sub pbPreview_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbPreview.MouseUp
        Me._visor.Focus()
    End Sub
End Class
