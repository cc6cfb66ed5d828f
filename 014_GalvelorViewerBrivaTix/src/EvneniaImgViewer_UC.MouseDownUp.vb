Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.IInterfaces
Imports Galvelor.Viewer.IPlugIns

Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Start of a drag on the picture: the pan origin, the first corner of the selection
    ''' rectangle, or the floating crop zone when it is shown.
    ''' </summary>
    Private Sub pbImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbImage.MouseDown
        If pbImage.Image Is Nothing OrElse e.Button <> MouseButtons.Left Then Exit Sub
        _LeftMouseButtonDown = True
        m_MouseIsDown = True
        _PanStartPoint = New Point(e.X, e.Y)
        If glob.InteractMode = EvneniaImgInteractMode.None AndAlso Not glob.DoDragDropImg Then
            mouseMoving = False
            oldX = 0
            oldY = 0
            _DragStart = New Point(e.X, e.Y)
            _DragEnded = Point.Empty
            If glob.ShowColorShapeCrop Then _FloatCrop.mouseDown(_DragStart)
        End If
    End Sub

    ''' <summary>
    ''' End of a drag: a selection larger than _DragWindowMimimumSize becomes _Zrect, which crop,
    ''' zoom to window, copy and the marked zones read.
    ''' </summary>
    Private Sub pbImage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbImage.MouseUp
        If Not m_MouseIsDown Then Exit Sub
        m_MouseIsDown = False
        _LeftMouseButtonDown = False
        If glob.InteractMode <> EvneniaImgInteractMode.None OrElse glob.DoDragDropImg Then Exit Sub
        _DragEnded = New Point(e.X, e.Y)
        If glob.ShowColorShapeCrop Then
            _FloatCrop.mouseUp(_DragStart)
            RaiseEvent CropModificado()
        End If
        Dim dragWindow As Globals.DragWindowInfo = GetDragWindowSize(_DragEnded, _DragStart)
        If dragWindow.WindowSize.Width > _DragWindowMimimumSize AndAlso dragWindow.WindowSize.Height > _DragWindowMimimumSize Then
            _Zrect = New Rectangle(dragWindow.TopLeft, dragWindow.WindowSize)
            HabilitarCropZoom()
        Else
            ResetZrect()
        End If
    End Sub

    ''' <summary>
    ''' Creates a plug-in found by LoadPlugIns, hands it the host (where it installs its menus and
    ''' buttons and reads the current image) and takes back its result through TrabajoCompletado.
    ''' </summary>
    Private Sub AddPlugIn(ByVal plugin As PluginServices.AvailablePlugin)
        Dim objPlugin As IPlugin = TryCast(PluginServices.CreateInstance(plugin), IPlugin)
        If objPlugin Is Nothing Then Exit Sub
        objPlugin.Host = _host
        objPlugin.Initialize()
        AddHandler objPlugin.TrabajoCompletado, AddressOf TrabajoCompletado
    End Sub

End Class
