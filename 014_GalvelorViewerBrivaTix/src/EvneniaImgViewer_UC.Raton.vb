' Handles mouse, resize, drag-and-drop and clipboard interaction for the image picture box inside
' its scrolling panel. Two helpers turn a pair of drag points into a Globals.DragWindowInfo (size
' plus location), and resetCuadrado clears the drag points and the _Zrect selection. The wheel and
' resize handlers move or refit the view and then call SavePosition. The copy and replace menu
' items refuse to run while _PbimageOnPaint is set. The region at the end declares the delegate
' types for the control's events.
Imports Galvelor.Viewer.IHost
Imports Galvelor.Viewer.IPlugIns
Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.LorvaLio
Imports Galvelor.Viewer.IInterfaces


Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary> Obtener cuadrado a partir de pto..</summary>
    Protected Function Getcuadrat(ByVal DragFi As Point, ByVal DragIni As Point) As Globals.DragWindowInfo
        ' Size is end minus start with no normalising, so dragging up or left gives negative
        ' sizes. The location is the end point, not the start: from (10,10) to (60,40) the result
        ' is 50x30 at (60,40).
        Dim Width As Integer = DragFi.X - DragIni.X
        Dim Height As Integer = DragFi.Y - DragIni.Y
        Dim SizeWindow As New Size(Width, Height)
        Dim SP As Point = DragFi
        Getcuadrat = New Globals.DragWindowInfo(SizeWindow, SP)

    End Function


    Protected Function GetDragWindowSize(ByVal dragCurrent As Point, ByVal _dragStart As Point) As Globals.DragWindowInfo
        Dim topLeft As New Point(0, 0)
        Dim bottomRight As New Point(0, 0)

        ' Normalises the two points so the rectangle always has a non-negative size and a top-left
        ' origin. For example, start (50,80) and current (10,20) go to the final Else branch,
        ' giving topLeft (10,20), bottomRight (50,80) and size 40x60.
        If _dragStart.X < dragCurrent.X Then
            If _dragStart.Y < dragCurrent.Y Then
                topLeft = _dragStart
                bottomRight = dragCurrent
            Else
                topLeft.X = _dragStart.X
                topLeft.Y = dragCurrent.Y
                bottomRight.X = dragCurrent.X
                bottomRight.Y = _dragStart.Y
            End If
        Else
            ' If both X values are equal, neither branch runs and the result is a 0x0 size at
            ' (0,0).
            If dragCurrent.X < _dragStart.X Then
                If _dragStart.Y < dragCurrent.Y Then
                    topLeft.X = dragCurrent.X
                    topLeft.Y = _dragStart.Y
                    bottomRight.X = _dragStart.X
                    bottomRight.Y = dragCurrent.Y
                Else
                    topLeft = dragCurrent
                    bottomRight = _dragStart
                End If
            End If
        End If
        Dim Width As Integer = bottomRight.X - topLeft.X
        Dim Height As Integer = bottomRight.Y - topLeft.Y
        Dim SizeWindow As New Size(Width, Height)
        GetDragWindowSize = New Globals.DragWindowInfo(SizeWindow, topLeft)
    End Function

    ''' <summary>
    ''' Clears both drag points and the zoom rectangle so the next drag starts from nothing.
    ''' </summary>
    Private Sub resetCuadrado()
        _DragEnded.X = 0
        _DragEnded.Y = 0
        _DragStart.X = 0
        _DragStart.Y = 0

        _Zrect.Width = 0
        _Zrect.Height = 0
        _Zrect.Y = 0
        _Zrect.X = 0
        pbImage.ResumeLayout()
    End Sub

    Private Sub pbImage_MouseEnter1(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbImage.MouseEnter
        Try
            Select Case glob.InteractMode
                Case EvneniaImgInteractMode.ScrollbarsImg
                    ' Scrollbar mode shows a plain arrow instead of the hand cursor.
                    Me.pbImage.Cursor = System.Windows.Forms.Cursors.Arrow
                Case Not glob.DoDragDropImg
                    Me.pbImage.Cursor = System.Windows.Forms.Cursors.Hand
            End Select

            ' With thumbnails on and no zoom form shown, focus moves to Panel2 while the pointer
            ' is over the image.
            If _thumbnail.ThumbnailEnabled Then
                If Not glob.ShowFrmZoom Then
                    Me.SplitContainer1.Panel2.Focus()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Private Sub pbImage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbImage.MouseLeave
        ' OJO MOUSELEAVE TB ES MOUSEENTER AL SALIR
        Try
            ' Returns focus to Panel1 on leaving, mirroring the Panel2 focus taken in MouseEnter.
            If Not glob.ShowFrmZoom Then
                If _thumbnail.ThumbnailEnabled Then Me.SplitContainer1.Panel1.Focus()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Form1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim Delta As Integer = e.Delta
        Dim maxY As Integer = pbImage.Width
        Dim [step] As Integer = 100
        ' AutoScrollPosition reads back as non-positive values but must be set as positive ones,
        ' hence the negations. At Y = -200, wheel up makes -100 and sets 100 (scroll up); wheel
        ' down makes -300 and sets 300.
        Dim Y As Integer = pnImage.AutoScrollPosition.Y
        pbImage.SuspendLayout()
        If Delta > 0 Then
            ' subir

            If Y < maxY - 0 Then

                Y += [step]
                pnImage.AutoScrollPosition = New Point(-1 * pnImage.AutoScrollPosition.X, -Y)
            End If
        Else
            ' bajar

            If Y < maxY - 0 Then

                Y -= [step]
                pnImage.AutoScrollPosition = New Point(-1 * pnImage.AutoScrollPosition.X, -Y)
            End If
        End If

        ' Stores the new scroll offset after each wheel move.
        SavePosition()
        pbImage.ResumeLayout()
    End Sub
    Private Sub CalcularMaxDimensionesCrop()
        ' Each crop limit is the smaller of the visible panel and the picture box, so the crop
        ' shape cannot grow past what is on screen.
        If pnImage.Height < pbImage.Height Then ' entonces el panel es pequeño
            _FloatCrop.MaxHeight = pnImage.Height
        Else
            _FloatCrop.MaxHeight = pbImage.Height
        End If
        If pnImage.Width < pbImage.Width Then ' entonces el panel es pequeño
            _FloatCrop.MaxWidth = pnImage.Width
        Else
            _FloatCrop.MaxWidth = pbImage.Width
        End If
    End Sub
    Private Sub EvneniaImgViewer_UC_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Not (glob Is Nothing) Then
            ' Does nothing until the control is initialised and an image is loaded.
            If Not glob.UCinicializado Then Exit Sub
            If pbImage.Image Is Nothing Then Exit Sub
            ' Refits to the current view mode first; crop limits and zoom are then recomputed
            ' against the new size.
            AjustarFit(glob.SetViewMode, True)
            If glob.ShowColorShapeCrop Then
                CalcularMaxDimensionesCrop()
            End If
            KeepImgZoom()
            SavePosition()
        End If
    End Sub

    Private Sub pbImage_DragDrop1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pbImage.DragDrop
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim myImg As Image = Nothing
            myImg = DirectCast(e.Data.GetData(DataFormats.Bitmap), Image)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub pbImage_DragEnter1(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pbImage.DragEnter
        If e.Data.GetDataPresent(DataFormats.Bitmap) Then
            ' KeyState 9 is the left mouse button (1) plus Ctrl (8), so a Ctrl-drag copies and any
            ' other drag moves.
            If e.KeyState = 9 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub pbImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbImage.MouseClick

    End Sub

    Private Sub tsmnuCopiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnuCopiar.Click
        Try
            ' Clipboard work is refused while the picture box is painting.
            If _PbimageOnPaint Then
                Throw New Exception("La imagen se està pintando")
            End If
            Me.Cursor = Cursors.WaitCursor
            Clipboard.SetImage(Me.pbImage.Image)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset before rethrowing so it does not stay on the wait cursor.
            Me.Cursor = Cursors.Default
            Throw ex
        End Try
    End Sub

    Private Sub tsmnuSubstituir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmnuSubstituir.Click
        Try
            If _PbimageOnPaint Then
                Throw New Exception("La imagen se està pintando")
            End If
            Me.Cursor = Cursors.WaitCursor
            If Clipboard.ContainsImage Then
                Dim img As Byte() = ImageToByte(Clipboard.GetImage)
                ' The selector shows 1-based numbers, so 1 is subtracted to get the manager's
                ' index. Text that is not a number makes CInt throw into the Catch block.
                _mgr.SubstituirImg(img, CInt(tscboSelImg.Text) - 1)
                ' The image is read back from the manager so the picture box shows what was
                ' stored.
                pbImage.Image = _mgr.GetImg(CInt(tscboSelImg.Text) - 1)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw ex
        End Try
    End Sub


#Region "Eventos"
    ''' <summary>
    ''' Delegate signatures for the control's events. The index and angle arguments are passed as
    ''' the manager and callers supply them.
    ''' </summary>
    Public Delegate Sub NombreImgChangedEventHandler()
    Private Delegate Sub NeedImageEventHandler(ByVal IndexImg As Integer)
    Public Delegate Sub CropModificadoEventHandler()
    Public Delegate Sub TH_EliminadoEventHandler(ByVal IndexTh As Integer)
    Public Delegate Sub TH_OrdenadoEventHandler(ByVal IndexOrigen As Integer, ByVal IndesDesti As Integer)
    Public Delegate Sub LangEvneniaVisorCambiadoEventHandler(ByVal lang As Lang)
    Public Delegate Sub ImgRotadaEventHandler(ByVal Graus As String)
    Public Delegate Sub ImgFlipEventHandler(ByVal Flip As String)
    Private Delegate Sub CerrarUCEventHandler()


#End Region


End Class
