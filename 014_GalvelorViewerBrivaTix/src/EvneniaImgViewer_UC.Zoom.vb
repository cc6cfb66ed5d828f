' Handles zooming, fitting and paint quality for the image viewer control. Menu and toolbar
' handlers call ExisteImatgeCargada, then a zoom or fit routine. These routines resize pbImage
' inside the scrolling panel pnImage and move its scroll position. When glob.EscalarImg is set,
' they also swap in a bitmap re-rendered from imaOriginalDimensionar. After most size changes,
' takePbImgDimension stores the box size in glob and _parametros and redraws the crop frame.
' AjustarFit compares against that stored size to decide whether a refit is needed. The Paint
' handler redraws the image with the interpolation chosen in the quality menu and draws the
' selection or crop overlays.
Imports Galvelor.Viewer.IEvneniaViewer
Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

#Region "imp: Zoom Interactiu"
    ''' <summary>
    ''' Sizes the box from the stored glob size times FactorCuadrant, scrolls by the same factor,
    ''' and then sets the factor back to 1 and restores the previous view mode.
    ''' </summary>
    Public Sub DoZoomQ4()
        Try
            ExisteImatgeCargada()
            TmpViewMode = glob.SetViewMode
            If glob.EscalarImg Then
                DimensionarImg()
            End If
            FitHeight()
            calculaFactorCuadrant()
            ' Example: a stored width of 800 with FactorCuadrant 2 gives a box 1600 wide.
            pbImage.Width = CInt(glob.PbWidth * FactorCuadrant)
            pbImage.Height = CInt(glob.PbHeight * FactorCuadrant)
            If glob.SetViewMode = IEvneniaViewer.EvneniaImgFitMode.FitWidth Then
                ' Reading AutoScrollPosition gives negative coordinates while setting it takes
                ' positive ones, so -1 * turns the current position into an offset before the
                ' scaled extent is added.
                pnImage.AutoScrollPosition = New System.Drawing.Point(-1 * pnImage.AutoScrollPosition.X + SplitContainer1.Width * FactorCuadrant, -1 * pnImage.AutoScrollPosition.Y + pbImage.Height * FactorCuadrant)
            Else
                pnImage.AutoScrollPosition = New System.Drawing.Point(-1 * pnImage.AutoScrollPosition.X + SplitContainer1.Width * FactorCuadrant, -1 * pnImage.AutoScrollPosition.Y + pnImage.Height * FactorCuadrant)
            End If
            FitWithHzScroll()
            takePbImgDimension()
            ' The factor only applies within this call; resetting it keeps a later KeepImgZoom
            ' from scaling by it again.
            FactorCuadrant = 1
            glob.SetViewMode = TmpViewMode
            SavePosition()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#Region "Reajustes  cuando zoom"
    ''' <summary>
    ''' Moves the origin of _Zrect to the top-left corner of the dragged rectangle, whichever way
    ''' the drag went. Example: start (100,200) and end (300,50) give TmpDistance.Y = -150, so
    ''' _Zrect becomes (100,50). If the start and end share an X or a Y, no branch matches and
    ''' _Zrect is left as it was. Width and height are not touched here.
    ''' </summary>
    Private Sub ArreglarCoordenadasZrect()
        Dim TmpDistance As Point
        If _DragStart.X < _DragEnded.X AndAlso _DragStart.Y > _DragEnded.Y Then
            TmpDistance.Y = _DragEnded.Y - _DragStart.Y
            _Zrect.Y = _DragStart.Y + TmpDistance.Y
            _Zrect.X = _DragStart.X
        ElseIf _DragStart.X < _DragEnded.X AndAlso _DragStart.Y < _DragEnded.Y Then
            _Zrect.Y = _DragStart.Y
            _Zrect.X = _DragStart.X
        ElseIf _DragStart.X > _DragEnded.X AndAlso _DragStart.Y < _DragEnded.Y Then
            TmpDistance.Y = _DragStart.Y - _DragEnded.Y
            TmpDistance.X = _DragStart.X - _DragEnded.X
            _Zrect.Y = _DragStart.Y
            _Zrect.X = _DragStart.X - TmpDistance.X
        ElseIf _DragStart.X > _DragEnded.X AndAlso _DragStart.Y > _DragEnded.Y Then
            TmpDistance.Y = _DragStart.Y - _DragEnded.Y
            TmpDistance.X = _DragStart.X - _DragEnded.X
            _Zrect.Y = _DragStart.Y - TmpDistance.Y
            _Zrect.X = _DragStart.X - TmpDistance.X
        End If
    End Sub
    ''' <summary>
    ''' Zooms so that the dragged rectangle _Zrect fills the panel height. The box is then scrolled
    ''' so the rectangle's top-left corner sits at the panel's origin.
    ''' </summary>
    Private Sub FitWindowImg()
        Dim factorZoom As Double
        Dim TmpDistance As Point
        Try
            factorZoom = 1.0
            ' Either branch works out to (pnImage.Height - 10) / _Zrect.Height. Example: a panel
            ' 610 high and a selection 150 high give a factor of 4. A zero-height selection makes
            ' the factor infinite, and the later CInt throws, which the Catch rethrows.
            If pbImage.Height > pnImage.Height - 10 Then
                factorZoom = pbImage.Height / (pnImage.Height - 10)
                factorZoom = pbImage.Height / (_Zrect.Height * factorZoom)
            Else
                factorZoom = (pnImage.Height - 10) / pbImage.Height
                factorZoom = pbImage.Height / (_Zrect.Height / factorZoom)
            End If
            ' Caps very large results. Example: width 4000 with factor 4 would give 16000, so the
            ' factor becomes Sqrt(4) = 2 and the box 8000 wide.
            If CInt(pbImage.Width * factorZoom) > 14000 Then
                factorZoom = Math.Sqrt(factorZoom)
            End If
            ' If the box would still be wider than ten primary-screen widths (19200 for a 1920
            ' screen), it is not resized. The view only scrolls to _xMovement/_yMovement and
            ' switches to Zoom mode.
            If (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Width * 10) < CInt(pbImage.Width * factorZoom) Then
                pnImage.AutoScrollPosition = New System.Drawing.Point(1 * _xMovement, 1 * _yMovement)
                pbImage.SizeMode = PictureBoxSizeMode.Zoom
                pbImage.Refresh()
            Else
                pbImage.Width = CInt(pbImage.Width * factorZoom)
                pbImage.Height = CInt(pbImage.Height * factorZoom)
                pbImage.SizeMode = PictureBoxSizeMode.Zoom
                ' Each branch moves _DragStart to the selection's top-left corner, copies it into
                ' _Zrect, and scales it by factorZoom to get the scroll target. Example: corner
                ' (50,40) with factor 4 scrolls to (200,160). When the drag has equal X or Y, the
                ' box is still resized but no scroll or SavePosition happens.
                If _DragStart.X < _DragEnded.X AndAlso _DragStart.Y > _DragEnded.Y Then
                    ' Dragged up and right: TmpDistance.Y is negative, so adding it moves the
                    ' start Y up to the end Y.
                    TmpDistance.Y = _DragEnded.Y - _DragStart.Y
                    _DragStart.Y += TmpDistance.Y
                    _Zrect.Y = _DragStart.Y
                    _Zrect.X = _DragStart.X
                    _DragStart.X = CInt((_DragStart.X * factorZoom))
                    _DragStart.Y = CInt((_DragStart.Y * factorZoom))
                    pnImage.AutoScrollPosition = New System.Drawing.Point(1 * _DragStart.X, 1 * _DragStart.Y)
                    pbImage.Refresh()
                    SavePosition()
                ElseIf _DragStart.X < _DragEnded.X AndAlso _DragStart.Y < _DragEnded.Y Then
                    _DragStart.X = CInt((_DragStart.X * factorZoom))
                    _DragStart.Y = CInt((_DragStart.Y * factorZoom))
                    pnImage.AutoScrollPosition = New System.Drawing.Point(1 * _DragStart.X, 1 * _DragStart.Y)
                    pbImage.Refresh()
                    SavePosition()
                ElseIf _DragStart.X > _DragEnded.X AndAlso _DragStart.Y < _DragEnded.Y Then
                    ' Dragged down and left: only X moves back to the end X, while the top edge
                    ' stays at the start Y.
                    TmpDistance.Y = _DragStart.Y - _DragEnded.Y
                    TmpDistance.X = _DragStart.X - _DragEnded.X
                    _DragStart.Y = _DragStart.Y
                    _DragStart.X -= TmpDistance.X
                    _Zrect.Y = _DragStart.Y
                    _Zrect.X = _DragStart.X
                    _DragStart.X = CInt((_DragStart.X * factorZoom))
                    _DragStart.Y = CInt((_DragStart.Y * factorZoom))
                    pnImage.AutoScrollPosition = New System.Drawing.Point(1 * _DragStart.X, 1 * _DragStart.Y)
                    pbImage.Refresh()
                    SavePosition()
                ElseIf _DragStart.X > _DragEnded.X AndAlso _DragStart.Y > _DragEnded.Y Then
                    ' Dragged up and left: both coordinates move back to the end point.
                    TmpDistance.Y = _DragStart.Y - _DragEnded.Y
                    TmpDistance.X = _DragStart.X - _DragEnded.X
                    _DragStart.Y -= TmpDistance.Y
                    _DragStart.X -= TmpDistance.X
                    _Zrect.Y = _DragStart.Y
                    _Zrect.X = _DragStart.X
                    _DragStart.X = CInt((_DragStart.X * factorZoom))
                    _DragStart.Y = CInt((_DragStart.Y * factorZoom))
                    pnImage.AutoScrollPosition = New System.Drawing.Point(1 * _DragStart.X, 1 * _DragStart.Y)
                    pbImage.Refresh()
                    SavePosition()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "Keep Zoom NO SE USA"
    ''' <summary>
    ''' Runs only once a size has been stored, so a zero glob size never collapses the box; it
    ''' reapplies that size times FactorCuadrant and then calls KeepZoom.
    ''' </summary>
    Private Sub KeepImgZoom()
        If Not glob.PbWidth = 0 AndAlso Not glob.PbHeight = 0 Then
            pbImage.Width = CInt(glob.PbWidth * FactorCuadrant)
            pbImage.Height = CInt(glob.PbHeight * FactorCuadrant)
            KeepZoom()
        End If
    End Sub
#End Region
#Region "Refrescar"
    Private Sub refrescar(ByVal Ima As Image)
        ' AutoSize makes the box take the new image's natural size, which discards any zoomed
        ' size.
        pbImage.SizeMode = PictureBoxSizeMode.AutoSize
        pbImage.Image = Ima
    End Sub
#End Region
#Region "Control Zoom"
    ''' <summary>
    ''' Steps the box size by a factor of 1.2, scales the scroll offsets by the same factor so the
    ''' view stays near the same spot, and records the size.
    ''' </summary>
    Private Sub ZoomInOut(ByVal ModeZoom As EvneniaImgZoomMode)
        'zoomIn
        If ModeZoom = IEvneniaViewer.EvneniaImgZoomMode.ZoomIn Then
            ' Zoom in is allowed only while the width after two more steps (x1.44) stays under ten
            ' screen widths. Example: on a 1920 screen the limit is 19200, so a 13000 box (18720)
            ' may still grow to 15600.
            If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Width * 10 > CType((pbImage.Width * 1.2 * 1.2), Integer) Then
                pbImage.Width = CInt(pbImage.Width * 1.2)
                pbImage.Height = CInt(pbImage.Height * 1.2)
                takePbImgDimension()
                pnImage.AutoScrollPosition = New System.Drawing.Point(CInt(Me._xMovement * 1.2), CInt(Me._yMovement * 1.2))
            End If
        ElseIf ModeZoom = IEvneniaViewer.EvneniaImgZoomMode.ZoomOut Then
            ' Zoom out stops once the width times 1.44 reaches a tenth of the screen width.
            ' Example: on a 1920 screen the limit is 192, so a 130 box (187) does not shrink.
            If (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Size.Width / 10) < CType((pbImage.Width * 1.2 * 1.2), Integer) Then
                pbImage.Width = CInt(pbImage.Width / 1.2)
                pbImage.Height = CInt(pbImage.Height / 1.2)
                takePbImgDimension()
                pnImage.AutoScrollPosition = New System.Drawing.Point(CInt(Me._xMovement / 1.2), CInt(Me._yMovement / 1.2))
            End If
        End If
        ' When a guard blocks the step, takePbImgDimension is not called, so this is where the
        ' current size gets stored, unless glob.TakeZoom is set.
        If Not glob.TakeZoom Then
            glob.PbHeight = pbImage.Height
            glob.PbWidth = pbImage.Width
        End If
        ' Set even when the guard blocked the step.
        Me.DoZoomDone = True
    End Sub

    Private Sub CheckZoom()
        ' In the designer glob is not consulted; otherwise the box returns to the stored size only
        ' when glob.TakeZoom is set.
        If Me.DesignMode Then Exit Sub
        If Not glob.TakeZoom Then Exit Sub
        pbImage.Width = CInt(glob.PbWidth)
        pbImage.Height = CInt(glob.PbHeight)
    End Sub
    ''' <summary>Tamaño de la imagen a la que pertenece el cuadro guardado en glob.PbWidth/PbHeight.</summary>
    Private mTamanoImgPb As Size
    Private Sub takePbImgDimension()
        ' Stores the box size and the size of its image together. AjustarFit refits when either of
        ' them no longer matches the current box and image.
        glob.PbWidth = pbImage.Width
        glob.PbHeight = pbImage.Height
        ' With no image loaded, the previously stored image size is kept.
        If pbImage.Image IsNot Nothing Then mTamanoImgPb = pbImage.Image.Size
        _parametros.PbHeight = CInt(glob.PbHeight)
        _parametros.PbWidth = CInt(glob.PbWidth)
        ReDrawOficceCrop()
        If glob.ShowColorShapeCrop Then
            ' Crop limits are recomputed only while the crop shape is shown.
            CalcularMaxDimensionesCrop()
        End If
    End Sub
#End Region
#Region "Usuario Controla el Zoom"

    ''' <summary>
    ''' Like the other handlers below, this calls ExisteImatgeCargada before touching pbImage, and
    ''' the Catch only rethrows to the caller.
    ''' </summary>
    Private Sub mnuViewZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewZoomIn.Click
        Try
            ExisteImatgeCargada()
            ZoomIn()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub mnuViewZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewZoomOut.Click

        Try
            ExisteImatgeCargada()
            ZoomOut()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub mnuViewZoomWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewZoomWindow.Click
        Try
            ExisteImatgeCargada()
            ' The same steps as ZoomWindow, called from the menu.
            FitWindowImg()
            InhabilitarCropZoom()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub tsbZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbZoomIn.Click
        Try
            ExisteImatgeCargada()
            ZoomIn()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'calcula dimensiones img
    Private Sub CalculaResolucionImg()
        ' Builds the first displayed bitmap. With scaling on, the source is shrunk by its vertical
        ' resolution over ResolucionIniReduccion. Example: a 300 dpi, 3000x2400 page with a
        ' reference of 100 gives a factor of 3 and an image of 1000x800.
        If glob.EscalarImg Then
            ImgIniWidth = _vwr.Img.Width
            ImgIniHeight = _vwr.Img.Height
            imaOriginalDimensionar = _vwr.Img

            FactorResolucionINI = imaOriginalDimensionar.VerticalResolution / ResolucionIniReduccion
            FactorResolucionParcal = imaOriginalDimensionar.HorizontalResolution / ResolucionIniReduccion

            'dimensionar resolucionImg
            Dim tranformmaWidth As Integer = CInt(imaOriginalDimensionar.Width / FactorResolucionINI)
            Dim tranformmaHeight As Integer = CInt(imaOriginalDimensionar.Height / FactorResolucionINI)
            pbImage.Image = EscalarImg(imaOriginalDimensionar, tranformmaWidth, tranformmaHeight)
        Else
            pbImage.Image = _vwr.Img
        End If
        ' Resets the step counter and the partial divisor so ZoomInDimensionado starts again from
        ' the reduced image.
        iContadorFactorZoom = 1
        FactorResolucionParcal = FactorResolucionINI

        bCorregirValorAngleRectangle = True

    End Sub
    Private Sub DimensionarImg()
        ' Same rebuild as CalculaResolucionImg but without re-reading _vwr.Img. It relies on
        ' imaOriginalDimensionar and FactorResolucionINI already having been set there.
        If glob.EscalarImg Then
            'dimensionar resolucionImg
            Dim tranformmaWidth As Integer = CInt(imaOriginalDimensionar.Width / FactorResolucionINI)
            Dim tranformmaHeight As Integer = CInt(imaOriginalDimensionar.Height / FactorResolucionINI)
            pbImage.Image = EscalarImg(imaOriginalDimensionar, tranformmaWidth, tranformmaHeight)
        Else
            pbImage.Image = _vwr.Img
        End If
        iContadorFactorZoom = 1
        FactorResolucionParcal = FactorResolucionINI

        bCorregirValorAngleRectangle = True
    End Sub
    ''' <summary>
    ''' Each zoom-in lowers the divisor by 1 and renders again from the original, so the bitmap
    ''' gains detail. With an initial factor of 3 on a 3000-wide page, the steps are: counter 1
    ''' gives divisor 2 (1500 wide), counter 2 gives divisor 1 (3000 wide), and counter 3 gives
    ''' divisor 0, where nothing is rendered.
    ''' </summary>
    Private Sub ZoomInDimensionado()

        ' From step 4 onward the original image is shown as it is, and the divisor stops changing.
        If iContadorFactorZoom >= 4 Then
            pbImage.Image = imaOriginalDimensionar
            iContadorFactorZoom = iContadorFactorZoom + 1
            bCorregirValorAngleRectangle = False
            Exit Sub
        End If

        If iContadorFactorZoom >= 1 Then
            FactorResolucionParcal = FactorResolucionParcal - 1

            ' A divisor below 1 would enlarge past the original, so rendering is skipped while the
            ' counter still advances.
            If FactorResolucionParcal >= 1 Then

                Dim tranformmaWidth As Integer = CInt(ImgIniWidth / FactorResolucionParcal)
                Dim tranformmaHeight As Integer = CInt(ImgIniHeight / FactorResolucionParcal)

                Dim anterior As System.Drawing.Image = pbImage.Image
                pbImage.Image = EscalarImg(imaOriginalDimensionar, tranformmaWidth, tranformmaHeight)
                ' The replaced bitmap is disposed only when it is none of the images still held by
                ' the original, the viewer, the box or the preview form.
                If Not anterior Is Nothing AndAlso Not anterior Is imaOriginalDimensionar AndAlso Not anterior Is _vwr.Img AndAlso Not anterior Is pbImage.Image AndAlso Not anterior Is _FrmZoom.pbPreview.Image Then anterior.Dispose()

            End If
        End If

        iContadorFactorZoom = iContadorFactorZoom + 1
        bCorregirValorAngleRectangle = True

    End Sub
    ''' <summary>
    ''' Reverses ZoomInDimensionado by raising the divisor by 1 and rendering a smaller copy from
    ''' the original.
    ''' </summary>
    Private Sub ZoomOutDimensionado()

        ' At step 4 or above the original is shown and the counter steps back without touching the
        ' divisor.
        If iContadorFactorZoom >= 4 Then
            pbImage.Image = imaOriginalDimensionar
            iContadorFactorZoom = iContadorFactorZoom - 1
            bCorregirValorAngleRectangle = False
            Exit Sub
        End If

        If iContadorFactorZoom > 1 Then
            FactorResolucionParcal = FactorResolucionParcal + 1

            If FactorResolucionParcal > 0 Then

                Dim tranformmaWidth As Integer = CInt(ImgIniWidth / FactorResolucionParcal)
                Dim tranformmaHeight As Integer = CInt(ImgIniHeight / FactorResolucionParcal)

                Dim anterior As System.Drawing.Image = pbImage.Image
                pbImage.Image = EscalarImg(imaOriginalDimensionar, tranformmaWidth, tranformmaHeight)
                If Not anterior Is Nothing AndAlso Not anterior Is imaOriginalDimensionar AndAlso Not anterior Is _vwr.Img AndAlso Not anterior Is pbImage.Image AndAlso Not anterior Is _FrmZoom.pbPreview.Image Then anterior.Dispose()

            End If
        End If

        iContadorFactorZoom = iContadorFactorZoom - 1
        bCorregirValorAngleRectangle = True

    End Sub
    ''' <summary>
    ''' The bitmap is swapped before the box grows, so ZoomInOut resizes the box already holding the
    ''' new image.
    ''' </summary>
    Private Sub ZoomIn()
        Try
            Me.Cursor = Cursors.WaitCursor
            FactorCuadrant = 1
            If glob.EscalarImg Then
                ZoomInDimensionado()
            End If
            ZoomInOut(IEvneniaViewer.EvneniaImgZoomMode.ZoomIn)
            SavePosition()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Unlike the click handlers, errors here are not rethrown; the box is refreshed and
            ' the cursor restored.
            pbImage.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Renders ima into a new bitmap of the requested size and passes it to ConvertBitmap with
    ''' ima's RawFormat. The pixel format is taken from imaOriginalDimensionar, not from ima.
    ''' </summary>
    Private Function EscalarImg(ByVal ima As System.Drawing.Image, ByVal tranformmaWidth As Integer, ByVal tranformmaHeight As Integer) As System.Drawing.Image

        Dim EscaledImg As System.Drawing.Image
        Dim Pixel As System.Drawing.Imaging.PixelFormat = imaOriginalDimensionar.PixelFormat

        ' Graphics.FromImage cannot draw on indexed pixel formats, so these formats are rendered
        ' as 24bpp RGB instead.
        If imaOriginalDimensionar.PixelFormat = Drawing.Imaging.PixelFormat.Format1bppIndexed OrElse imaOriginalDimensionar.PixelFormat = Drawing.Imaging.PixelFormat.Format4bppIndexed OrElse imaOriginalDimensionar.PixelFormat = Drawing.Imaging.PixelFormat.Format8bppIndexed OrElse imaOriginalDimensionar.PixelFormat = Drawing.Imaging.PixelFormat.Indexed Then
            Pixel = Drawing.Imaging.PixelFormat.Format24bppRgb
        End If

        Dim bmp As New Bitmap(tranformmaWidth, tranformmaHeight, Pixel)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        gr.DrawImage(ima, 0, 0, tranformmaWidth, tranformmaHeight)
        gr.Dispose()
        EscaledImg = ConvertBitmap(bmp, ima.RawFormat)
        Return EscaledImg

    End Function
    Private Sub tsbZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbZoomOut.Click
        Try
            ExisteImatgeCargada()
            ZoomOut()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of ZoomIn: swaps in the smaller bitmap first, then shrinks the box by 1.2.
    ''' </summary>
    Private Sub ZoomOut()
        Try
            Me.Cursor = Cursors.WaitCursor
            FactorCuadrant = 1
            If glob.EscalarImg Then
                ZoomOutDimensionado()
            End If
            ZoomInOut(IEvneniaViewer.EvneniaImgZoomMode.ZoomOut)
            SavePosition()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            pbImage.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub tsbZoomWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbZoomWindow.Click
        Try
            ExisteImatgeCargada()
            ZoomWindow()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub ZoomWindow()
        ' Zooms to the dragged rectangle, then calls InhabilitarCropZoom.
        FitWindowImg()
        InhabilitarCropZoom()
    End Sub

#End Region
#End Region
#Region " imp: Mouse PbImage"
    ''' <summary>
    ''' Draws over the PictureBox's own rendering, using the interpolation chosen in the quality
    ''' menu, then adds the selection or crop overlay.
    ''' </summary>
    Private Sub pbImage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbImage.Paint
        Dim Rectang As System.Drawing.Point()
        Dim lg As System.Drawing.Graphics
        Try
            ' Once Low quality has been painted, later paints return here, so neither the custom
            ' redraw nor the overlays run until the mode changes.
            If _OldTMilloraTiff = _TMilloraTiff AndAlso _TMilloraTiff = IEvneniaViewer.eTipusMilloraTiff.Alta Then
                Exit Sub
            End If
            ' Set for the length of the paint; the Finally clears it on every exit path, including
            ' the early Exit Sub.
            _PbimageOnPaint = True
            ' No redraw while the crosshair or wait cursor is showing, nor without an image.
            If Not pbImage.Image Is Nothing AndAlso Not Me.Cursor = Cursors.Cross AndAlso Not Me.Cursor = Cursors.WaitCursor Then
                lg = e.Graphics
                Select Case TipusMilloraTiff
                    Case IEvneniaViewer.eTipusMilloraTiff.Biv
                        lg.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    Case IEvneniaViewer.eTipusMilloraTiff.Bili
                        lg.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    Case IEvneniaViewer.eTipusMilloraTiff.Alta
                        lg.InterpolationMode = Drawing2D.InterpolationMode.Low
                End Select
                _OldTMilloraTiff = _TMilloraTiff
                ' Stretches the image to the box's current size, so the chosen interpolation
                ' applies at any zoom.
                lg.DrawImage(pbImage.Image, 0, 0, CInt(pbImage.Width), CInt(pbImage.Height))
                ' The selection rectangle is drawn only when the left button is up, no crop shape
                ' is shown and no drag-drop is in progress.
                If Not _LeftMouseButtonDown AndAlso Not glob.ShowColorShapeCrop AndAlso Not glob.DoDragDropImg Then
                    RedrawRectangle()
                End If
                If glob.ShowColorShapeCrop AndAlso Not glob.DoDragDropImg Then
                    Rectang = New System.Drawing.Point(3) {}
                    Rectang = _FloatCrop.getPunts()
                    ' All four corners empty means no crop shape exists yet, so nothing is drawn.
                    If Rectang(0).IsEmpty AndAlso Rectang(1).IsEmpty AndAlso Rectang(2).IsEmpty AndAlso Rectang(3).IsEmpty Then
                        Exit Sub
                    End If
                    If glob.ShowColorShapeCrop AndAlso glob.InteractMode = IEvneniaViewer.EvneniaImgInteractMode.None Then
                        _FloatCrop.Dibuixa_Borra_Rectangle(Rectang, lg)
                    End If
                End If
            End If
        Catch ex As Exception
            _PbimageOnPaint = False
            Throw ex
        Finally
            _PbimageOnPaint = False
        End Try
    End Sub
#End Region


#Region "CROP EFECTO SOMBRA"
    ''' <summary>
    ''' Draws the crop quadrilateral straight onto the box window through Graphics.FromHwnd, outside
    ''' Paint, so the next repaint erases it.
    ''' </summary>
    Private Sub CrearEfectoSombra()
        Dim Lg As Graphics
        Dim Rect0Ext As System.Drawing.Point()
        Dim ARGB As Byte()
        Dim imLimits As System.Drawing.Point()
        imLimits = _FloatCrop.getPunts()
        ' Only the last two corners are checked before drawing.
        If imLimits(2).IsEmpty AndAlso imLimits(3).IsEmpty Then
            Exit Sub
        End If
        ' The corners are copied into a new array, which is passed to Dibuixa_Borra_Rectangle
        ' instead of the array getPunts returned.
        Rect0Ext = New System.Drawing.Point(3) {}
        ARGB = New Byte(3) {}
        Rect0Ext(0) = imLimits(0)
        Rect0Ext(1) = imLimits(1)
        Rect0Ext(2) = imLimits(2)
        Rect0Ext(3) = imLimits(3)
        Lg = Graphics.FromHwnd(pbImage.Handle)
        _FloatCrop.Dibuixa_Borra_Rectangle(Rect0Ext, Lg)
        Lg.Dispose()

    End Sub
#End Region

#Region "Millora  Calitat  Zoom Tiff"
    ''' <summary>
    ''' Sets the three quality check marks to match TipusMilloraTiff; any other value leaves them as
    ''' they are.
    ''' </summary>
    Private Sub ScaleToGray()
        Select Case TipusMilloraTiff
            Case IEvneniaViewer.eTipusMilloraTiff.Biv
                MnuBicubic.Checked = True
                MnuBilinear.Checked = False
                MnuLow.Checked = False
            Case IEvneniaViewer.eTipusMilloraTiff.Bili
                MnuBicubic.Checked = False
                MnuBilinear.Checked = True
                MnuLow.Checked = False
            Case IEvneniaViewer.eTipusMilloraTiff.Alta
                MnuBicubic.Checked = False
                MnuBilinear.Checked = False
                MnuLow.Checked = True
        End Select
    End Sub
    Private Sub MnuBilinear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBilinear.Click
        Try
            ExisteImatgeCargada()
            ' Clicking the already-checked item does nothing. Otherwise it becomes checked, the
            ' other two are cleared, and the mode is set.
            If MnuBilinear.Checked Then Exit Sub
            MnuBilinear.Checked = Not MnuBilinear.Checked
            MnuLow.Checked = Not MnuBilinear.Checked
            MnuBicubic.Checked = Not MnuBilinear.Checked
            If MnuBilinear.Checked Then
                TipusMilloraTiff = IEvneniaViewer.eTipusMilloraTiff.Bili
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub MnuBicubic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBicubic.Click
        Try
            ExisteImatgeCargada()
            ' Same pattern as the bilinear item, selecting the bicubic mode.
            If MnuBicubic.Checked Then Exit Sub
            MnuBicubic.Checked = Not MnuBicubic.Checked
            MnuLow.Checked = Not MnuBicubic.Checked
            MnuBilinear.Checked = Not MnuBicubic.Checked
            If MnuBicubic.Checked Then
                TipusMilloraTiff = IEvneniaViewer.eTipusMilloraTiff.Biv
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub MnuLow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLow.Click
        Try
            ExisteImatgeCargada()
            ' Same pattern, selecting the Alta mode that Paint draws with Low interpolation.
            If MnuLow.Checked Then Exit Sub
            MnuLow.Checked = Not MnuLow.Checked
            MnuBilinear.Checked = Not MnuLow.Checked
            MnuBicubic.Checked = Not MnuLow.Checked
            If MnuLow.Checked Then
                TipusMilloraTiff = IEvneniaViewer.eTipusMilloraTiff.Alta
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "Ajustar Vista KeepFit"
    Private Sub KeepImgfit()
        ' With Keep Fit unchecked, the view goes back to the start mode from _parametros; with it
        ' checked, the current mode is reapplied. The refit is forced either way.
        If Not Me.mnuImageKeepFit.Checked Then
            AjustarFit(_parametros.StartViewMode, True)
        Else
            AjustarFit(glob.SetViewMode, True)
        End If
        takePbImgDimension()
    End Sub
    Private Sub mnuKeepFit()
        ' Copies the menu check into glob.KeepViewMode without toggling it.
        If mnuImageKeepFit.Checked Then
            glob.KeepViewMode = True
        Else
            glob.KeepViewMode = False
        End If
    End Sub
    Private Sub mnuImageKeepFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageKeepFit.Click
        Try
            ExisteImatgeCargada()
            ' Toggles first, so the stored flag follows the new check state.
            Me.mnuImageKeepFit.Checked = Not Me.mnuImageKeepFit.Checked
            If mnuImageKeepFit.Checked Then
                glob.KeepViewMode = True
            Else
                glob.KeepViewMode = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#Region "FitLoad"
    Private Sub FitLoad()
        ' Skipped in the designer, and when glob.TakeZoom is set, so a stored zoom is not replaced
        ' by a fit.
        If Me.DesignMode Then Exit Sub
        If glob.TakeZoom Then Exit Sub
        Dim fit As New ArrayList
        _vwr.Img = pbImage.Image
        ' The first two entries of the list returned by FitTo are used as the horizontal and
        ' vertical scale factors.
        fit = _vwr.FitTo(glob.SetViewMode, pnImage.Width, pnImage.Height)
        FitToViewer(CType(fit(0), Double), CType(fit(1), Double))
    End Sub
    Private Sub FitToViewer(ByVal FactorX As Double, ByVal FactorY As Double)
        ' Box size is the image size times each factor. Example: a 2000x1000 image with factors
        ' 0.4 becomes 800x400, placed at the panel's origin.
        pbImage.SetBounds(0, 0, CInt(pbImage.Image.Width * FactorX), CInt(pbImage.Image.Height * FactorY))
        Dim posicion As New Point
        posicion.X = 0
        posicion.Y = 0
        pbImage.Location = posicion
    End Sub
#End Region
    Private Sub AjustarFit(ByVal ModoFit As IEvneniaViewer.EvneniaImgFitMode, Optional ByVal bForzar As Boolean = False)
        Dim fit As New ArrayList
        ExisteImatgeCargada()
        ' The refit runs only when the stored size, the size of the image it belongs to or the mode
        ' differs, on ResetMemoryFit, or when forced. Otherwise only the crop frame is redrawn.
        If Not glob.PbWidth = pbImage.Width OrElse Not glob.PbHeight = pbImage.Height OrElse Not mTamanoImgPb = pbImage.Image.Size OrElse Not glob.SetViewMode = ModoFit OrElse _parametros.ResetMemoryFit OrElse bForzar Then

            ' DoZoomDone ends up False when the mode changes and True when the same mode is
            ' refitted.
            If Not glob.SetViewMode = ModoFit Then
                DoZoomDone = False
            Else
                DoZoomDone = True
            End If
            glob.SetViewMode = ModoFit

            ' The box is set to zero size before each mode sets its own size.
            pbImage.Width = 0
            pbImage.Height = 0

            If ModoFit = IEvneniaViewer.EvneniaImgFitMode.Stretch Then
                ' Stretch fills the panel less 5 pixels and stretches the image to fit.
                pbImage.Width = pnImage.Width - 5
                pbImage.Height = pnImage.Height - 5
                pbImage.SizeMode = PictureBoxSizeMode.StretchImage
            ElseIf ModoFit = IEvneniaViewer.EvneniaImgFitMode.Normal Then
                ' Normal uses the image's natural size and leaves SizeMode as it was.
                pbImage.Width = pbImage.Image.Width
                pbImage.Height = pbImage.Image.Height
            Else
                ' Other modes ask FitTo for scale factors, size the box, record the size and then
                ' call DimensionarImg. Because DimensionarImg can install a different bitmap,
                ' FitBest and FitHeight call takePbImgDimension again so the stored image size
                ' matches.
                pbImage.SizeMode = PictureBoxSizeMode.Zoom
                _vwr.Img = pbImage.Image
                fit = _vwr.FitTo(ModoFit, pnImage.Width, pnImage.Height)
                FitToViewer(CType(fit(0), Double), CType(fit(1), Double))
                ReDrawOficceCrop()
                takePbImgDimension()
                SetFitDone = True
                veureAmagarZoom()
                DimensionarImg()
            End If
        Else
            ' Nothing changed and the refit was not forced, so only the crop frame is redrawn.
            ReDrawOficceCrop()
        End If
    End Sub

    Private Sub mnuImageFitBest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageFitBest.Click
        Try
            ExisteImatgeCargada()
            FitBest()
        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Private Sub mnuImageFitHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageFitHeight.Click
        Try
            ExisteImatgeCargada()
            FitHeight()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub mnuImageFitWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageFitWidth.Click
        Try
            ExisteImatgeCargada()
            FitWidth()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub mnuImageFitNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageFitNormal.Click
        Try
            ExisteImatgeCargada()
            FitNormal()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub mnuImageFitStretch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImageFitStretch.Click
        Try
            ExisteImatgeCargada()
            FitStretch()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub tsbBest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBest.Click
        Try
            ExisteImatgeCargada()
            FitBest()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub FitBest()
        ' FactorCuadrant is reset so no earlier scaling carries into the fit. AjustarFit is not
        ' forced, so a repeat click with unchanged sizes only redraws the crop frame.
        FactorCuadrant = 1
        AjustarFit(IEvneniaViewer.EvneniaImgFitMode.BestFit)
        takePbImgDimension()
    End Sub
    Private Sub tsbHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHeight.Click
        Try
            ExisteImatgeCargada()
            FitHeight()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub FitHeight()
        ' Also called by DoZoomQ4, where it overwrites glob.SetViewMode with FitHeight before the
        ' scaled resize.
        FactorCuadrant = 1
        AjustarFit(IEvneniaViewer.EvneniaImgFitMode.FitHeight)
        takePbImgDimension()
    End Sub
    Private Sub tsbWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbWidth.Click
        Try
            ExisteImatgeCargada()
            FitWidth()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
End Class
