Imports Galvelor.Viewer.IEvneniaViewer
Imports System.IO
Imports System.Drawing.Imaging
Imports Galvelor.Viewer.IInterfaces
Imports Galvelor.Viewer.IPlugIns

Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only for a number from 1 to 4, and marks the combo red otherwise. CInt rounds
    ''' decimal text, so "4.4" passes as 4.
    ''' </summary>
    Private Function ValidarTHCombo() As Boolean
        ' Validate 1-4 tiff number
        If (IsNumeric(tscboNumTh.Text)) Then
            If Not (Trim(tscboNumTh.Text) = String.Empty) Then
                If Not (tscboNumTh.Text Is DBNull.Value) Then
                    If CInt(tscboNumTh.Text) <= 4 _
                            AndAlso CInt(tscboNumTh.Text) > 0 _
                            AndAlso Len(tscboNumTh.ComboBox.Text) <> 0 _
                    Then
                        tscboNumTh.BackColor = Drawing.Color.White
                        Return True
                    End If
                End If
            End If
        End If
        tscboNumTh.BackColor = Drawing.Color.Red
        Return False
    End Function

    Private Sub PosicionarBotoneras()
        Dim pt As New Drawing.Point(3, 24)
        tsAdViewerUC.Location = pt
    End Sub

    ''' <summary>
    ''' Callers run this first, so the code after it can assume pbImage.Image is set.
    ''' </summary>
    Private Sub ExisteImatgeCargada()
        If pbImage.Image Is Nothing Then
            Throw New Exception("No se ha cargado ninguna imagen.")
        End If
    End Sub

    Private Sub SetPropiedadesBotonera()
        _botonera = AdViewerBotonera
        ' This is a shared setting, so it applies to every control in the process, not only this
        ' one.
        Control.CheckForIllegalCrossThreadCalls = False
        tsAdViewerUC.Visible = _botonera.VisibletsbAdViewer
        tsbCopy.Visible = _botonera.visibletsbCopy
        ' The index combo is shown only when the name combo is hidden, so the two are never
        ' visible together.
        tscboSelImg.Visible = CBool(_botonera.visibletsbNaCombo And Not (_botonera.visibletsbNaNomImgCombo))
        tscboSelNomImg.Visible = _botonera.visibletsbNaNomImgCombo
        tsbAnterior.Visible = _botonera.VisibletsbAdViewer
        tsbPrimera.Visible = _botonera.visibletsbNavPrimera
        tsbAnterior.Visible = _botonera.visibletsbNavAnterior
        tsbSiguiente.Visible = _botonera.visibletsbNavSiguiente
        tsbUltima.Visible = _botonera.visibletsbNavUltima
        tsbRedo.Visible = _botonera.VisibletsbDoRedo
        tsbUndo.Visible = _botonera.VisibletsbDoUndo
        tsbTifPost.Visible = _botonera.VisibletsbTifPost
        tscboSelTif.Visible = _botonera.visibletsTifCbo
        tsbTifAnt.Visible = _botonera.VisibletsbTifAnt
        tsbPrintPreview.Visible = _botonera.visibletsbPrintPreview
        tsbPrint.Visible = _botonera.visibletsbPrint
        tsbZoomIn.Visible = _botonera.visibletsbZoomIn
        tsbZoomOut.Visible = _botonera.visibletsbZoomOut
        tsbZoomWindow.Visible = _botonera.visibletsbZoomWindow
        tsbBest.Visible = _botonera.visibletsbFitBest
        tsbHeight.Visible = _botonera.visibletsbFitHeight
        tsbWidth.Visible = _botonera.visibletsbFitWidth
        ' These two buttons are always hidden, whatever the configuration says.
        tsbNormal.Visible = False
        tsbStretch.Visible = False
        tsbHorizontal.Visible = _botonera.visibletsbFlipHorizontal
        tsbVertical.Visible = _botonera.visibletsbFlipVertical
        tsbRotate90.Visible = _botonera.visibletsbRotate90
        tsbRotate180.Visible = _botonera.visibletsbRotate180
        tsbRotate1270.Visible = _botonera.visibletsbRotate1270
        tsbZoomQ1.Visible = _botonera.VisibleQ1
        tsbZoomQ2.Visible = _botonera.VisibleQ2
        tsbZoomQ3.Visible = _botonera.VisibleQ3
        tsbZoomQ4.Visible = _botonera.VisibleQ4
        tscboNumTh.Visible = _thumbnail.visibleComboNumTh
        tsbThumbnail.Visible = _thumbnail.VisibletsbThumbnail

    End Sub

    Private Sub SetPropiedadesMenu()
        _menu = AdViewerMenu
        MnuEvneniaViewer.Visible = _menu.VisibleMnuAdhviewer
        mnuFile.Visible = _menu.VisibleMnuFile
        mnuFilePrint.Visible = _menu.VisibleMnuFilePrint
        mnuPrintPreview.Visible = _menu.VisibleMnuPrintPreview
        mnuPrintnotPreview.Visible = _menu.VisibleMnuPrintnotPreview
        mnuEdit.Visible = _menu.VisibleMnuEdit
        mnuEditCrop.Visible = _menu.VisibleMnuEditCrop
        mnuEditCopy.Visible = _menu.VisibleMnuEditCopy
        mnuEditPan.Visible = _menu.VisibleMnuEditPan
        mnuEditNone.Visible = _menu.VisibleMnuEditNone
        mnuView.Visible = _menu.VisibleMnuView
        mnuViewZoomIn.Visible = _menu.VisibleMnuViewZoomIn
        mnuViewZoomOut.Visible = _menu.VisibleMnuViewZoomOut
        mnuViewZoomWindow.Visible = _menu.VisibleMnuViewZoomWindow
        mnuViewKeepZoom.Visible = _menu.VisibleMnuViewKeepZoom
        mnuImage.Visible = _menu.VisibleMnuImage
        mnuImageFit.Visible = _menu.VisibleMnuImageFit
        mnuImageFitBest.Visible = _menu.VisibleMnuImageFitBest
        mnuImageFitHeight.Visible = _menu.VisibleMnuImageFitHeight
        mnuImageFitWidth.Visible = _menu.VisibleMnuImageFitWidtht
        mnuImageFitNormal.Visible = _menu.VisibleMnuImageFitNormal
        mnuImageFitStretch.Visible = _menu.VisibleMnuImageFitStretcht
        mnuImageFlip.Visible = _menu.VisibleMnuImageFlip
        mnuImageFlipVt.Visible = _menu.VisibleMnuImageFlipVt
        mnuImageFlipHz.Visible = _menu.VisibleMnuImageFlipHz
        mnuImageRotate.Visible = _menu.VisibleMnuImageRotate
        mnuImageRotate90.Visible = _menu.VisibleMnuImageRotate90
        mnuImageRotate180.Visible = _menu.VisibleMnuImageRotate180
        mnuImageRotate270.Visible = _menu.VisibleMnuImageRotate270
        mnuImageKeepFit.Visible = _menu.VisibleMnuImageKeepFit
        mnuImageKeepFlip.Visible = _menu.VisibleMnuImageKeepFlip
        mnuPlugins.Visible = _menu.VisibleMnuPlugins
        mnuWindow.Visible = _menu.VisibleMnuWindow
        mnuWHistory.Visible = _menu.VisibleMnuWHistory
    End Sub

    Public Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Closes the history and zoom windows owned by this control.
        _Frmhistory.Close()
        _FrmZoom.Close()
        GC.Collect()
    End Sub


    ''' <summary>
    ''' The host's menu and toolstrip are set before the plugins are added.
    ''' </summary>
    Private Sub LoadPlugIns(ByVal path As String)
        'Load the menu option called Plugins
        _host.SetMenuPlugIns(mnuPlugins)
        ' load buttons related to plugin on the toolstrip
        _host.SetBtnPlugIns(tsAdViewerUC)
        ' The path is scanned for types that implement the plugin interface named here. When
        ' nothing is found the result is Nothing and no image is passed to the host.
        _plugins = PluginServices.FindPlugins(path, "Galvelor.Viewer.IInterfaces.IPlugin")
        Dim iLoop As Integer
        If _plugins IsNot Nothing Then
            For iLoop = 0 To _plugins.Length - 1
                'Add the plugin
                AddPlugIn(_plugins(iLoop))
            Next
            _host.SetImage(Me.pbImage.Image)
        End If
    End Sub


    ''' <summary>
    ''' idx is -1 when nothing is selected in the combo, so it is clamped to 0 to register the
    ''' version against the first image.
    ''' </summary>
    Private Sub TrabajoCompletado(ByVal imagenModificada As Boolean)
        Dim img As Image
        If (imagenModificada = True AndAlso _host IsNot Nothing) Then
            'Return new image from the plugin
            img = _host.GetImage()
            If (img IsNot Nothing) Then
                'Require get the index because this function can be called
                Dim idx As Integer = tscboSelImg.SelectedIndex
                If idx < 0 Then idx = 0
                pbImage.Image = img
                _mgr.AddImgVersion("Plugin", idx, img)
                'Find undo redo to set enable or disable
                If (Not IsMultiTiff(pbImage.Image, False)) Then
                    AjustarUndoRedo()
                End If
                'refresh image history
                If (glob.ShowVersionList = True) Then
                    FloatingHistory()
                End If
            End If
        End If

    End Sub

    Private Sub MostarCurrentCulture()
        Dim sLanguage As String = String.Empty
        ' Set the Culture Info from the saved parameters
        If AdViewerParametros.lang = 0 Then
            sLanguage = "es-ES"
        ElseIf AdViewerParametros.lang = 1 Then
            sLanguage = "ca-ES"
        ElseIf AdViewerParametros.lang = 2 Then
            'Sólo cuando coloca el nombre del RC en inglés es en-GB el correcto
            sLanguage = "en-GB"
        Else
            sLanguage = "es-ES"
        End If
        My.Settings.UserLanguagePreference = sLanguage
        ' The culture must be changed before the Load calls below, because My.Resources looks
        ' texts up by the current UI culture.
        My.Application.ChangeCulture(sLanguage)
        ' The chosen language is saved to the user settings, so it persists across runs.
        My.Settings.Save()
        My.Application.ChangeUICulture(My.Settings.UserLanguagePreference)
        LoadResourceIdiomaMenuItems(AdViewerParametros.lang)
        LoadResourceIdiomaBotonera(AdViewerParametros.lang)
    End Sub

    Private Sub LoadResourceIdiomaBotonera(ByVal sIdioma As String)
        tsbCopy.Text = My.Resources.erLanguage.tsbCopy
        tsbPrimera.Text = My.Resources.erLanguage.tsbPrimera
        tsbAnterior.Text = My.Resources.erLanguage.tsbAnterior
        tsbSiguiente.Text = My.Resources.erLanguage.tsbSiguiente
        tsbUltima.Text = My.Resources.erLanguage.tsbUltima
        tsbPrintPreview.Text = My.Resources.erLanguage.tsbPrintPreview
        tsbPrint.Text = My.Resources.erLanguage.tsbPrint
        tsbZoomIn.Text = My.Resources.erLanguage.tsbZoomIn
        tsbZoomOut.Text = My.Resources.erLanguage.tsbZoomOut
        tsbZoomWindow.Text = My.Resources.erLanguage.tsbZoomWindow
        tsbBest.Text = My.Resources.erLanguage.tsbBest
        tsbHeight.Text = My.Resources.erLanguage.tsbHeight
        tsbWidth.Text = My.Resources.erLanguage.tsbWidth
        tsbNormal.Text = My.Resources.erLanguage.tsbNormal
        tsbStretch.Text = My.Resources.erLanguage.tsbStretch
        tsbHorizontal.Text = My.Resources.erLanguage.tsbHorizontal
        tsbVertical.Text = My.Resources.erLanguage.tsbVertical
        tsbRotate90.Text = My.Resources.erLanguage.tsbRotate90
        tsbRotate180.Text = My.Resources.erLanguage.tsbRotate180
        tsbRotate1270.Text = My.Resources.erLanguage.tsbRotate1270
        tsbTifAnt.Text = My.Resources.erLanguage.tsbVersionAnt
        tsbTifPost.Text = My.Resources.erLanguage.tsbVersionPost
        tsbRedo.Text = My.Resources.erLanguage.tsbReDo
        tsbUndo.Text = My.Resources.erLanguage.tsbUndo
        tscboNumTh.ToolTipText = My.Resources.erLanguage.tscboNumTh
        tsbZoomQ1.Text = My.Resources.erLanguage.tsbZoomQ1
        tsbZoomQ2.Text = My.Resources.erLanguage.tsbZoomQ2
        tsbZoomQ3.Text = My.Resources.erLanguage.tsbZoomQ3
        tsbZoomQ4.Text = My.Resources.erLanguage.tsbZoomQ4
        tsbTifPost.Text = My.Resources.erLanguage.tsbTifPost
        tsbTifAnt.Text = My.Resources.erLanguage.tsbTifAnt
        tsbThumbnail.ToolTipText = My.Resources.erLanguage.tsbThumbnailOcultar
        LoadResourceHistory()
    End Sub


    ''' <summary>
    ''' _Frmhistory must exist before this runs.
    ''' </summary>
    Private Sub LoadResourceHistory()
        _Frmhistory.tsbHistFirst.Text = My.Resources.erLanguage.tsbHistFirst
        _Frmhistory.tsbHistLast.Text = My.Resources.erLanguage.tsbHistLast
        _Frmhistory.tsbHistNext.Text = My.Resources.erLanguage.tsbHistNext
        _Frmhistory.tsbHistPrev.Text = My.Resources.erLanguage.tsbHistPrev
        _Frmhistory.tsbHistDel.Text = My.Resources.erLanguage.tsbHistDel
    End Sub
    Private Sub LoadResourceIdiomaMenuItems(ByVal sIdioma As String)
        mnuFile.Text = My.Resources.erLanguage.mnuFile
        mnuFilePrint.Text = My.Resources.erLanguage.mnuFilePrint
        mnuPrintPreview.Text = My.Resources.erLanguage.mnuPrintPreview
        mnuPrintnotPreview.Text = My.Resources.erLanguage.mnuPrintnotPreview
        mnuEdit.Text = My.Resources.erLanguage.mnuEdit
        mnuEditCrop.Text = My.Resources.erLanguage.mnuEditCrop
        mnuEditCopy.Text = My.Resources.erLanguage.mnuEditCopy
        mnuEditPan.Text = My.Resources.erLanguage.mnuEditPan
        mnuEditNone.Text = My.Resources.erLanguage.mnuEditNone
        mnuView.Text = My.Resources.erLanguage.mnuView
        mnuViewZoomIn.Text = My.Resources.erLanguage.mnuViewZoomIn
        mnuViewZoomOut.Text = My.Resources.erLanguage.mnuViewZoomOut
        mnuViewZoomWindow.Text = My.Resources.erLanguage.mnuViewZoomWindow
        mnuViewKeepZoom.Text = My.Resources.erLanguage.mnuViewKeepZoom
        mnuImage.Text = My.Resources.erLanguage.mnuImage
        mnuImageFit.Text = My.Resources.erLanguage.mnuImageFit
        mnuImageFitBest.Text = My.Resources.erLanguage.mnuImageFitBest
        mnuImageFitHeight.Text = My.Resources.erLanguage.mnuImageFitHeight
        mnuImageFitWidth.Text = My.Resources.erLanguage.mnuImageFitWidth
        mnuImageFitNormal.Text = My.Resources.erLanguage.mnuImageFitNormal
        mnuImageFitStretch.Text = My.Resources.erLanguage.mnuImageFitStretch
        mnuImageFlip.Text = My.Resources.erLanguage.mnuImageFlip
        mnuImageFlipVt.Text = My.Resources.erLanguage.mnuImageFlipVt
        mnuImageFlipHz.Text = My.Resources.erLanguage.mnuImageFlipHz
        mnuImageRotate.Text = My.Resources.erLanguage.mnuImageRotate
        mnuImageRotate90.Text = My.Resources.erLanguage.mnuImageRotate90
        mnuImageRotate180.Text = My.Resources.erLanguage.mnuImageRotate180
        mnuImageRotate270.Text = My.Resources.erLanguage.mnuImageRotate270
        mnuPlugins.Text = My.Resources.erLanguage.mnuPlugins
        mnuWindow.Text = My.Resources.erLanguage.mnuwindow
        mnuWHistory.Text = My.Resources.erLanguage.mnuwHistory
        mnuImageKeepFit.Text = My.Resources.erLanguage.mnuImageKeepFit
        mnuImageKeepFlip.Text = My.Resources.erLanguage.mnuImageKeepFlip
        mnuImageKeepRotation.Text = My.Resources.erLanguage.mnuImageKeepRotation
        _Frmhistory.Text = My.Resources.erLanguage.mnuwHistory
    End Sub

#Region "Botonera"

    'copy
    Private Sub tsbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCopy.Click
        Try
            ExisteImatgeCargada()
            CopyImage()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Menu"
    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        Try
            ExisteImatgeCargada()
            CopyImage()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CopyImage()
        'Si la imagen no tiene zoom, poner el _dragended width y height igual que el pbimage ya que
        'el copy en la aplicaciones externas se toma el width y el height del pbimage que tenga el image en
        'ese momento, si tiene zoom pero las dimensiones están puestas a cero
        If glob.InteractMode = EvneniaImgInteractMode.Zoom _
        OrElse glob.DoDragDropImg = True Then
            Clipboard.SetDataObject(pbImage.Image)
        Else
            ' Cuando no hay Zoom trabajar con _DragEnded tal cual
            If Not (glob.InteractMode = EvneniaImgInteractMode.pointer) Then
                _DragEnded.X = 0
                _DragEnded.Y = 0
            End If
            Dim img As Image = pbImage.Image
            Dim resizedImg As Image
            Dim pbWidth As Integer = pbImage.Width
            Dim pbHeight As Integer = pbImage.Height
            ' The selection is taken from _Zrect, in picture-box coordinates. For example, _Zrect
            ' (10, 20, 100, 50) gives a start of (10, 20) and an end of (110, 70).
            _DragEnded.X = _Zrect.X + _Zrect.Width
            _DragEnded.Y = _Zrect.Y + _Zrect.Height
            _DragStart.X = _Zrect.X
            _DragStart.Y = _Zrect.Y

            ' The image is stretched to the picture box size first so that the selection
            ' coordinates map one to one onto its pixels. The copied area therefore has screen
            ' resolution, not the resolution of the source file.
            resizedImg = ImgRedim(img, pbWidth, pbHeight, 0, 0)
            'We must to calculate the _DragStart and _DragEnded if the mouse selection was made
            'on the borders of the image
            If _DragEnded.X = 0 AndAlso _DragEnded.Y = 0 Then
                _DragEnded.X = resizedImg.Width
                _DragEnded.Y = resizedImg.Height
                _DragStart.X = 0
                _DragStart.Y = 0
            End If
            Dim dragWindow As Globals.DragWindowInfo = GetDragWindowSize(_DragEnded, _DragStart)
            Dim target As New Bitmap(dragWindow.WindowSize.Width, dragWindow.WindowSize.Height)
            Dim g As Graphics = Graphics.FromImage(target)
            Try

                Dim cropArea As New Rectangle(dragWindow.TopLeft, dragWindow.WindowSize)
                Dim targetArea As New Rectangle(0, 0, dragWindow.WindowSize.Width, dragWindow.WindowSize.Height)
                g.DrawImage(resizedImg, targetArea, cropArea, GraphicsUnit.Pixel)
            Finally
                g.Dispose()
            End Try
            Try
                Clipboard.SetDataObject(target)

            Catch e As Exception
                Throw e
            End Try

            ' The end point is cleared after copying so that a later copy does not reuse this
            ' selection.
            _DragEnded.X = 0
            _DragEnded.Y = 0

        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Reset zoom rectangle if ESCAPE button is pressed
        If keyData = Keys.Escape Then
            ResetZrect()
        End If
        Call MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Crop()
        ExisteImatgeCargada()
        If Not ValidateCrop() Then
            ' Set Crop values to 0
            ResetZrect()
            ' Force redraw
            pbImage.Refresh()
            Exit Sub
        End If
        ' The crop rectangle is in picture-box coordinates, so the image is first resized to the
        ' picture box size. The cropped result keeps that display resolution.
        _vwr.Img = ImgRedim(pbImage.Image, pbImage.Width, pbImage.Height, 0, 0)
        _vwr.Crop(_Zrect)
        ' Set Crop values to 0
        ResetZrect()
        pbImage.Image = _vwr.Img
        setImagenPintada()
        AjustarUndoRedo()
        ' The fit is applied again because the new image has different dimensions from the one it
        ' replaces.
        AjustarFit(glob.SetViewMode, False)
        'Volver al modo de moviento vuelva a ser puntero
        glob.InteractMode = EvneniaImgInteractMode.pointer

        InhabilitarCropZoom()
    End Sub

    Private Function ValidateCrop() As Boolean
        ' Only valid if selection is larger than 10 pixels
        ValidateCrop = False
        ' Both width and height must exceed 10 pixels, so 11x11 is the smallest valid selection. A
        ' drag from right to left or bottom to top gives a negative size and also fails.
        If (_DragEnded.X - _DragStart.X > 10 AndAlso _DragEnded.Y - _DragStart.Y > 10) Then ValidateCrop = True
    End Function

    Private Sub ResetZrect()
        pbImage.Refresh()
        _DragEnded.X = 0
        _DragEnded.Y = 0
        _DragStart.X = 0
        _DragStart.Y = 0
        _Zrect.Width = 0
        _Zrect.Height = 0
        _Zrect.Y = 0
        _Zrect.X = 0
        mnuEditCrop.Enabled = False
    End Sub

    Private Sub mnuEditCrop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditCrop.Click
        Try
            ExisteImatgeCargada()
            ' Image crop
            Crop()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function ImgRedim(ByVal ima As Image, ByVal pbWidth As Integer, ByVal pbHeight As Integer, Optional ByVal X As Integer = 0, Optional ByVal Y As Integer = 0) As Image
        Dim imageRedim As Image
        'Convert  the original image on bitmap
        Dim originalBitmap = New Bitmap(ima)

        'Create the bitmap with the new size; an indexed format gets no Graphics, so it is drawn in 32 bits
        Dim resizedBitmap = New Bitmap(pbWidth, pbHeight, If((ima.PixelFormat And PixelFormat.Indexed) <> 0, PixelFormat.Format32bppArgb, ima.PixelFormat))
        Dim g = Graphics.FromImage(resizedBitmap)

        ' Redimiension bitmap with the new size
        g.DrawImage(originalBitmap, X, Y, pbWidth, pbHeight)
        g.Dispose()

        'Convertimos el bitmap a image
        imageRedim = ConvertBitmap(resizedBitmap, originalBitmap.RawFormat)

        Return imageRedim
    End Function

    Private Function ConvertBitmap(ByVal inputBmp As Bitmap, ByVal destFormat As ImageFormat) As Object
        If inputBmp.RawFormat.Equals(destFormat) = True Then
            'the image is already at the
            'destination format - just return it
            Return inputBmp.Clone()
        Else
            'we need to convert the format...
            Dim destBmp As Bitmap
            Dim memStream As New MemoryStream
            'save the bitmap to a memory stream in
            'the destination format
            inputBmp.Save(memStream, destFormat)
            'create a new bitmap from the stream
            destBmp = New Bitmap(memStream)
            Return destBmp
        End If
    End Function

    Private Sub mnuViewKeepZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewKeepZoom.Click
        Try
            ExisteImatgeCargada()

            'View History manager exists or not
            If _mgr.GetCount <= 1 Then
                Exit Sub
            Else
                mnuViewKeepZoom.Checked = Not (mnuViewKeepZoom.Checked)
                If (mnuViewKeepZoom.Checked) Then
                    glob.KeepZoom = True
                Else
                    glob.KeepZoom = False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub mnuKeepZoomEnabled()
        'View History manager exists or not
        If _mgr.GetCount > 1 Then
            mnuViewKeepZoom.Enabled = True
            mnuViewKeepZoom.Checked = True
        Else
            mnuViewKeepZoom.Enabled = False
            mnuViewKeepZoom.Checked = False
        End If
    End Sub

    Private Sub KeepZoom()
        'At this point we keep zoom but fitbest is the view.
        ' In this point we have _xMovement and _yMovement from the previous zoom
        pnImage.AutoScrollPosition = New Point(1 * _xMovement, 1 * _yMovement)
    End Sub

    Private Sub tsbQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbZoomQ1.Click
        DoZoomQ1()
    End Sub

    Private Sub tsbQ2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbZoomQ2.Click
        DoZoomQ2()
    End Sub

    Private Sub tsbQ3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbZoomQ3.Click
        DoZoomQ3()
    End Sub

    Private Sub tsbQ4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbZoomQ4.Click
        DoZoomQ4()
    End Sub

    ''' <summary>
    ''' Each quadrant zoom doubles the size, and DoZoomQ1 to DoZoomQ3 reset the factor to 1
    ''' afterwards.
    ''' </summary>
    Private Sub calculaFactorCuadrant()
        'Zoom searched
        '100%, - 200%
        'The scope is equal to 4 for each quadrant we zoom
        FactorCuadrant = 4 / 2 ' For each quadrant  the zoom corresponding (*2) of the original
    End Sub

    Private Sub FitWithHzScroll()
        'Reduce the height in proportion to the horizontal scroll 
        If pbImage.Width > pnImage.Width Then 'Q1, Q4, Q5, Q8
            ' This applies only when the picture box is wider than the panel. For example, a
            ' height of 800 in a SplitContainer of height 400 becomes 800 - 800 * 17 / 400 = 766.
            pbImage.Height = pbImage.Height - pbImage.Height * (17 / SplitContainer1.Height)
        End If
    End Sub


    Public Sub DoZoomQ1()
        'Zoom searched regar el Scroll, es una funcion para aplicar igual que
        'el zooomin
        Try
            'Checkings  before dimensioning
            ExisteImatgeCargada()
            ' The view mode in force before the zoom is kept here so that it can be restored at
            ' the end.
            TmpViewMode = glob.SetViewMode 'Temporal view save
            If (glob.EscalarImg = True) Then
                DimensionarImg()
            End If

            'Fit to best the image
            FitHeight()

            'Calculate factorCuadrant
            calculaFactorCuadrant()

            ' Work depending on the interaction mode
            pbImage.Width = glob.PbWidth * FactorCuadrant
            pbImage.Height = glob.PbHeight * FactorCuadrant
            ' The AutoScrollPosition getter returns negative values, so -1 * X is the current
            ' positive offset. Adding twice the panel width scrolls to the right, and the setter
            ' clamps the value to the scroll range. A Y of -1 keeps the view at the top edge.
            pnImage.AutoScrollPosition = New Drawing.Point((-1 * _
                    pnImage.AutoScrollPosition.X + (pnImage.Width * FactorCuadrant)), (-1))

            'Reduce height too when  we have horizontal scroll
            FitWithHzScroll()

            'Save the values before calling the to position in Q1 and set the zoom
            takePbImgDimension()
            ' This must come after takePbImgDimension. Other paths that multiply by FactorCuadrant
            ' then scale by 1.
            FactorCuadrant = 1 'Reset multiply zoom value to work normally 
            glob.SetViewMode = TmpViewMode 'Reset the previous user view 
            SavePosition()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub DoZoomQ2()
        'Zoom searched regar el Scroll, es una funcion para aplicar igual que
        'el zooomin
        Try
            'Checkings  before dimensioning
            ExisteImatgeCargada()
            TmpViewMode = glob.SetViewMode 'Temporal view save
            If (glob.EscalarImg = True) Then
                DimensionarImg()
            End If

            'Fit to best the image
            FitHeight()

            'Calculate factorCuadrant
            calculaFactorCuadrant()

            ' Work depending on the interaction mode
            pbImage.Width = glob.PbWidth * FactorCuadrant
            pbImage.Height = glob.PbHeight * FactorCuadrant
            ' With -1 on both axes the setter clamps to the top-left corner.
            pnImage.AutoScrollPosition = New Drawing.Point(-1, (-1))

            'Reduce height too when  we have horizontal scroll
            FitWithHzScroll()

            'Save the values before calling the to position in Q1 and set the zoom
            takePbImgDimension()
            FactorCuadrant = 1 'Reset multiply zoom value to work normally 
            glob.SetViewMode = TmpViewMode 'Reset the previous user view 
            SavePosition()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub DoZoomQ3()
        'Zoom searched regar el Scroll, es una funcion para aplicar igual que
        'el zooomin
        Try
            'Checkings  before dimensioning
            ExisteImatgeCargada()
            TmpViewMode = glob.SetViewMode 'Temporal view save
            If (glob.EscalarImg = True) Then
                DimensionarImg()
            End If

            'Fit to best the image
            FitHeight()

            'Calculate factorCuadrant
            calculaFactorCuadrant()

            ' Work depending on the interaction mode
            pbImage.Width = glob.PbWidth * FactorCuadrant
            pbImage.Height = glob.PbHeight * FactorCuadrant
            'If zoom is q1,q5 use this
            If (glob.SetViewMode = EvneniaImgFitMode.fitheight) Then 'Q1,Q8
                ' Both branches scroll to the bottom-left. In fit-height mode the offset is based
                ' on the picture box height, otherwise on the panel height, and both are clamped
                ' to the scroll range.
                pnImage.AutoScrollPosition = New Drawing.Point((-1), _
                (-1 * pnImage.AutoScrollPosition.Y + (pbImage.Height * FactorCuadrant)))
            Else
                pnImage.AutoScrollPosition = New Drawing.Point((-1), _
                 (-1 * pnImage.AutoScrollPosition.Y + (pnImage.Height * FactorCuadrant)))
            End If



            'Reduce height too when  we have horizontal scroll
            FitWithHzScroll()

            'Save the values before calling the to position in Q1 and set the zoom
            takePbImgDimension()
            FactorCuadrant = 1 'Reset multiply zoom value to work normally 
            glob.SetViewMode = TmpViewMode 'Reset the previous user view 
            SavePosition()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
