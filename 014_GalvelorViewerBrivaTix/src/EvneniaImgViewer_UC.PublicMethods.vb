' Exposes the viewer control's public operations and the private helpers behind them.
' Crop-rectangle reads and writes pass through a resolution correction before reaching _FloatCrop.
' Zoom, fit and rotate calls run behind a loaded-image check. The zoom and history forms are shown
' or hidden in step with their menu items. Thumbnail selection, deletion and reordering act on
' _mgr and then rebuild the image combos and the thumbnail panel from it. Inicializar must run
' first, because it creates glob, _mgr and _vwr, which almost everything here reads;
' EvneniaImgViewer_UC_CerrarUC releases them again.
Imports System.IO
Imports Galvelor.Viewer
Imports Galvelor.Viewer.LorvaLio
Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.IPlugIns
Imports System.ComponentModel

Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl


#Region "Public Methods"

#Region "FloatingCrop"

    ''' <summary>
    ''' When the image is scaled and the correction flag is set, the crop rectangle is multiplied by
    ''' the factor. For example, a factor of 2.0 turns (10, 20, 30, 40) into (20, 40, 60, 80). CInt
    ''' rounds to even, so 1.5 becomes 2 and 2.5 also becomes 2. The angle, which scaling does not
    ''' change, is returned as it is.
    ''' </summary>
    Public Sub getAngleRectangle(ByRef angle As Double, ByRef rect As Rectangle)
        Try
            ' The outputs are ByRef, so the zeroed angle and rectangle stay with a caller that
            ' catches the exception. The test uses Or, so either the painting flag or a missing
            ' image is enough to throw.
            If _PbimageOnPaint Or pbImage.Image Is Nothing Then
                angle = 0
                rect.X = 0
                rect.Width = 0
                rect.Y = 0
                rect.Height = 0
                Throw New ApplicationException("La imagen se está pintando 'getAngleRectangle'")

            End If


            ' The correction is applied only when glob.EscalarImg is set; otherwise the values
            ' come back exactly as _FloatCrop reports them.
            If glob.EscalarImg Then

                ' Starting at 1 makes the multiplications below no-ops when
                ' bCorregirValorAngleRectangle is off.
                Dim correccio As Integer = 1

                If bCorregirValorAngleRectangle Then
                    ' A factor below 0.5 rounds to 0 here, and that returns an all-zero rectangle.
                    correccio = CInt(FactorResolucionParcal)
                End If


                _FloatCrop.getAngleRectangle(angle, rect)
                rect.X *= correccio
                rect.Y *= correccio
                rect.Width *= correccio
                rect.Height *= correccio
            Else
                _FloatCrop.getAngleRectangle(angle, rect)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Reverses getAngleRectangle by dividing instead of multiplying. It applies the correction
    ''' whenever bCorregirValorAngleRectangle is set, without checking glob.EscalarImg.
    ''' </summary>
    Public Sub setAngleRectangle(ByVal angle As Double, ByVal rect As Rectangle)

        Dim correccio As Integer = 1
        Try
            ' Throws only when the painting flag is set and there is also no image.
            If _PbimageOnPaint AndAlso pbImage.Image Is Nothing Then
                Throw New ApplicationException("La imagen se está pintando 'setAngleRectangle'")
            End If

            ' Clears the crop's existing points before the new rectangle is set.
            _FloatCrop.resetPoints()
            If bCorregirValorAngleRectangle Then
                correccio = CInt(FactorResolucionParcal)
            End If

            ' Rectangle fields are Integer, so each Double quotient is rounded back to even. With
            ' correccio 2, X = 25 gives 12.5 → 12 and X = 35 gives 17.5 → 18. If correccio is 0,
            ' the quotient is infinite or NaN, and the conversion throws OverflowException.
            rect.X /= correccio
            rect.Y /= correccio
            rect.Width /= correccio
            rect.Height /= correccio
            _FloatCrop.setAngleRectangle(angle, rect)
            ' The picture box is repainted with the new crop before the shadow effect is built.
            pbImage.Refresh()
            CrearEfectoSombra()
        Catch ex As Exception
            ' Any failure in the block, including ones raised by _FloatCrop or the repaint,
            ' surfaces as this ArgumentException. Its message records the flag, the correction and
            ' the factor.
            Throw New ArgumentException("bCorregirValorAngleRectangle = " & bCorregirValorAngleRectangle.ToString() & " - Correccio = " & correccio.ToString() & " - FactorResolucionParcal=" & FactorResolucionParcal.ToString)
        End Try
    End Sub


    Public Sub resetPoints()
        Try
            ' Unlike the setters, this guard returns quietly instead of throwing.
            If _PbimageOnPaint AndAlso pbImage.Image Is Nothing Then
                Exit Sub
            End If
            _FloatCrop.resetPoints()
        Catch ex As Exception
            ' Every exception from resetting the crop is reported with the painting message,
            ' whatever its real cause.
            Throw New ApplicationException("La imagen se está pintando 'resetPoints'")
        End Try
    End Sub


    Public Sub setCropRedimensionable(ByVal val As Boolean)
        _FloatCrop.setCropRedimensionable(val)
    End Sub


#End Region

    Private Function ByteToImage(ByVal byData As Byte()) As Image
        ' The stream is not closed, because a GDI+ Bitmap built from a stream needs that stream
        ' for the bitmap's lifetime. Setting the variable to Nothing only drops the local
        ' reference.
        Dim myMemoryStream As MemoryStream = New MemoryStream(byData)
        ByteToImage = New Bitmap(myMemoryStream)
        myMemoryStream = Nothing
    End Function


    Public Sub setZoomRectangle(ByVal pIni As Point, ByVal pFi As Point)
        Try
            If _PbimageOnPaint AndAlso pbImage.Image Is Nothing Then
                Throw New ApplicationException("La imagen se está pintando 'setZoomRectangle'")
            End If
            ' Resetting to normal size first means every scaling step starts from the image's
            ' natural dimensions.
            FitNormal()
            ' Integer, so `*= 1.2` rounds back: 1 × 1.2 = 1.2 → 1. The width margin in the growth
            ' loop therefore stays at 250.
            Dim aumentoProporcion As Integer = 1


            ' Shrinks when the selection is wider and taller than the panel. Otherwise it grows
            ' until the selection reaches the panel height or comes within 250 pixels of the panel
            ' width.
            If pFi.X - pIni.X > pnImage.Width And pFi.Y - pIni.Y > pnImage.Height Then

                While (pFi.Y - pIni.Y) > pnImage.Height And (pFi.X - pIni.X) > pnImage.Width
                    ' The picture box and both corner points are scaled by the same 1.2 step, so
                    ' the points keep marking the same image area. For example, a width of 1000
                    ' becomes 1000 / 1.2 = 833.3 → 833.
                    pbImage.Width /= 1.2
                    pbImage.Height /= 1.2
                    pIni.X /= 1.2
                    pIni.Y /= 1.2
                    pFi.X /= 1.2
                    pFi.Y /= 1.2

                End While
            Else

                While (pFi.Y - pIni.Y) < pnImage.Height And (pFi.X - pIni.X) < pnImage.Width - (250 * aumentoProporcion)
                    pbImage.Width *= 1.2
                    pbImage.Height *= 1.2
                    pIni.X *= 1.2
                    pIni.Y *= 1.2
                    pFi.X *= 1.2
                    pFi.Y *= 1.2
                    aumentoProporcion *= 1.2
                End While
            End If

            SavePosition()
            ' Scrolls so that the scaled top-left corner of the selection lands at the panel's
            ' origin. The position is saved both before and after the scroll.
            pnImage.AutoScrollPosition = New Point(1 * pIni.X, 1 * pIni.Y)
            SavePosition()
            resetCuadrado()

        Catch ex As Exception
            Throw ex
        Finally
            ' The cursor is restored whether the zoom succeeds or throws.
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    'Añadir 1 rectangul por zonas de marcar
    Public Function afegirRectangleZones(ByRef nom As String, ByRef col As Color, ByRef rect As Rectangle) As Boolean

        ' A zone is added only while _Zrect holds a rectangle; the return value tells the caller
        ' whether the insert happened.
        If Not _Zrect.IsEmpty Then
            _MarcarZonas.insertarRectangle(_Zrect, nom, col, rect)
            Return True
        End If
        Return False

    End Function

    'Añadir 1 Matriz de rectangulos por zonas de marcar desde un array
    Public Function afegirRectanglesZones(ByVal rects As Rectangle(), ByVal noms As String(), ByVal doyDimensionesOrig As Boolean) As Color()
        ' Returns the colours that _MarcarZonas.insertarRectangles gives back for the inserted
        ' rectangles.
        Return _MarcarZonas.insertarRectangles(rects, noms, doyDimensionesOrig)
    End Function

    'Añadir 1 Matriz de rectangulos por zonas de marcar desde un array
    Public Sub afegirRectanglesZones(ByVal rects As Rectangle())
        _MarcarZonas.insertarRectangles(rects)
    End Sub

    'Eliminar 1 rectangulo de zona
    Public Sub eliminarRectangleZones(ByVal pos As Integer)
        _MarcarZonas.eliminarRectangle(pos)
    End Sub

    'Hacer un reset de todos los rectangulos
    Public Sub resetRectangleZones()
        _MarcarZonas.reset()
    End Sub

    Public Sub DoZoomIn()
        Try
            ' The loaded-image check runs first, so the zoom proceeds only if the check returns
            ' normally. Every Do* wrapper below follows the same check-then-act pattern and
            ' rethrows whatever is raised.
            ExisteImatgeCargada()
            ZoomIn()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoZoomOut()
        Try
            ExisteImatgeCargada()
            ZoomOut()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoZoomWindow()
        Try
            ExisteImatgeCargada()
            ZoomWindow()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub DoFitBest()
        Try
            ExisteImatgeCargada()
            FitBest()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoFitHeight()
        Try
            ExisteImatgeCargada()
            FitHeight()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoFitWidth()
        Try
            ExisteImatgeCargada()
            FitWidth()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoFitNormal()
        Try
            ExisteImatgeCargada()
            FitNormal()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoFitStretch()
        Try
            ExisteImatgeCargada()
            FitStretch()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoRotate90()
        Try
            ExisteImatgeCargada()
            Rotate90()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoRotate180()
        Try
            ExisteImatgeCargada()
            Rotate180()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Sub DoRotate270()
        Try
            ExisteImatgeCargada()
            Rotate270()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub veureAmagarZoom()

        ' The menu check is taken from glob.ShowFrmZoom, so this method applies the stored setting
        ' rather than toggling it.
        mnuWZoom.Checked = glob.ShowFrmZoom
        If mnuWZoom.Checked Then

            ' The zoom form gets the current image before it is shown, so it opens with the
            ' picture now on screen.
            _FrmZoom.pbPreviewImg = pbImage.Image
            glob.ShowFrmZoom = True

            _FrmZoom.Show()
        Else
            glob.ShowFrmZoom = False
            _FrmZoom.Hide()
        End If

    End Sub

    Public Sub amagarZoom()

        ' Acts only while the item is checked, so repeated calls do nothing after the first.
        If mnuWZoom.Checked Then
            mnuWZoom.Checked = Not mnuWZoom.Checked
            glob.ShowFrmZoom = False
            _FrmZoom.Hide()
        End If

    End Sub

    Public Sub veureZoom()

        ' Acts only while the item is unchecked. Unlike veureAmagarZoom, it shows the form without
        ' handing it the current image.
        If mnuWZoom.Checked = False Then
            mnuWZoom.Checked = Not mnuWZoom.Checked
            glob.ShowFrmZoom = True
            _FrmZoom.Show()
        End If

    End Sub

#End Region

#Region "Privated Fuctions+"

    Private Function CheckImgCargada() As Boolean
        Try
            ' Also returns False if reading pbImage.Image throws.
            If pbImage.Image Is Nothing Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Sub SetPropagarPlugin(ByVal value As Boolean)
        glob.PropagarPlugin = value
    End Sub


    Private Function GetPropagarPlugin() As Boolean
        Return glob.PropagarPlugin
    End Function


    Private Sub InhabilitarCropZoom()
        ' Disables all three entry points to crop and zoom-window together; HabilitarCropZoom
        ' re-enables the same three.
        mnuEditCrop.Enabled = False
        mnuViewZoomWindow.Enabled = False
        tsbZoomWindow.Enabled = False
    End Sub


    Private Function ImageToByte(ByVal byImg As Image) As Byte()
        Dim ms As MemoryStream = New MemoryStream()
        ' Encodes as JPEG, which is lossy, and then disposes the input image. A caller must not
        ' use the image it passed in after this call.
        byImg.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        byImg.Dispose()
        Return ms.ToArray
    End Function

    Private Sub HabilitarCropZoom()
        mnuEditCrop.Enabled = True
        mnuViewZoomWindow.Enabled = True
        tsbZoomWindow.Enabled = True
    End Sub

    Private Sub ReDrawOficceCrop()
        ' Redraws the zoom window only in Zoom interaction mode while the coloured crop shape is
        ' hidden.
        If Not glob.ShowColorShapeCrop And glob.InteractMode = EvneniaImgInteractMode.Zoom Then
            ' A drag that ended with X or Y equal to 0 is not redrawn.
            If _DragEnded.X <> 0 And _DragEnded.Y <> 0 Then
                DrawZoomWindow(_DragEnded)
            End If
        End If
    End Sub


    ''' <summary>
    ''' The index is split on "-" and its last three parts kept, since the folder may hold "-".
    ''' Element 1 is the 0-based image position and element 2 the page inside a multi-TIFF.
    ''' </summary>
    Private Sub ThChanged(ByVal index As String)

        Try
            If Len(index) = 0 Then Exit Sub

            ' Example: "A-B-3-1-" loses its trailing dash and splits into A, B, 3, 1. Keeping the
            ' last three parts gives B, 3, 1, so image 3 shows as item 4 and page 1 shows as item
            ' 2.
            If index.EndsWith("-") Then index = index.Substring(0, index.Length - 1)
            Dim splitDes As String() = index.ToUpper().Split("-"c)
            splitDes = splitDes.Skip(splitDes.Length - 3).ToArray()

            'Si el nombre de la imagen es mayor que el numero se imagenes salimos
            'no hacemos nada
            If CDbl(splitDes(1)) > tscboSelImg.Items.Count Then
                Exit Sub
            End If

            ' Which selector is updated depends on which toolbar combo is visible. If both or
            ' neither are visible, nothing is selected. The number combo holds 1-based integers,
            ' so its item is the position plus 1; the name combo is selected by the 0-based index.
            If _botonera.visibletsbNaCombo And Not _botonera.visibletsbNaNomImgCombo Then
                If _mgr.IsMultitif(CInt(splitDes(1))) Then
                    tscboSelImg.SelectedItem = (CInt(splitDes(1)) + 1)
                    tscboSelTif.SelectedItem = CInt(splitDes(2)) + 1
                Else
                    tscboSelImg.SelectedItem = (CInt(splitDes(1)) + 1)
                End If

            End If

            If Not _botonera.visibletsbNaCombo And _botonera.visibletsbNaNomImgCombo Then
                If _mgr.IsMultitif(CInt(splitDes(1))) Then
                    tscboSelNomImg.SelectedIndex = CInt(splitDes(1))
                    tscboSelTif.SelectedItem = CInt(splitDes(2)) + 1
                Else
                    tscboSelNomImg.SelectedIndex = CInt((splitDes(1)))
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Private Sub ThDelete(ByVal index As String)
        Dim splitDes As String()
        Dim posicioDelThDelet As Integer
        Try
            If Len(index) = 0 Then Exit Sub
            ' Unlike ThChanged, the whole index is split without trimming, and element 1 is taken
            ' as the position.
            splitDes = index.ToUpper().Split("-"c)
            'Eliminamos la img de la colección de _manager
            posicioDelThDelet = CInt(splitDes(1))
            _mgr.RemoveImgSelected(posicioDelThDelet)

            'Cargamos las img resultantes
            Dim NumImg As Integer = 0

            Try
                ' If the count cannot be read, it is treated as 0, which leads to BorrarImgs
                ' below.
                _TotalImgCount = _mgr.GetCount()
            Catch ex As Exception
                _TotalImgCount = 0
            End Try

            tscboSelImg.Items.Clear()
            tscboSelNomImg.Items.Clear()
            Dim nomImg As String = String.Empty

            ' Rebuilds both combos from the manager after the removal. The numbers run 1..count,
            ' but empty names are skipped, so the name combo can end up with fewer items than the
            ' number combo.
            While NumImg < _TotalImgCount
                nomImg = String.Empty
                nomImg = CStr(_mgr.GetNomImg(NumImg))
                If Len(nomImg) <> 0 Then
                    tscboSelNomImg.Items.Add(nomImg)
                End If
                tscboSelImg.ComboBox.Items.Add((NumImg + 1))
                NumImg += 1
            End While

            'Cargamos las miniaturas en el THUMBAIL VIEWER
            If _TotalImgCount > 0 Then

                Dim th As ArrayList = New ArrayList
                th = _mgr.GetThCol(glob.sPathDirectorio)
                Dim thPth As ArrayList = New ArrayList
                thPth = _mgr.GetThColPath()
                UsrPanelScroll1.AllowDrop = True
                UsrPanelScroll1.CarregarImatges(th, thPth)
                tscboSelImg.ComboBox.Text = CType(1, String)
                tscboSelImg.SelectedIndex = 0

                If _botonera.visibletsbNaNomImgCombo Then
                    ' nomImg still holds the last name read by the loop.
                    tscboSelNomImg.ComboBox.Text = CType(nomImg, String)
                    ' Clamps to the last name. For example, deleting position 5 of 6 leaves 5
                    ' names, and the index becomes Min(5, 4) = 4.
                    tscboSelNomImg.SelectedIndex = Math.Min(CInt((splitDes(1))), tscboSelNomImg.Items.Count - 1)
                End If
            Else
                BorrarImgs()
            End If

            ' Raised after the combos are rebuilt, including when the list was emptied through
            ' BorrarImgs.
            RaiseEvent TH_Eliminado(posicioDelThDelet)


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ThInsert(ByVal Origen As String, ByVal Desti As String)

        '0...n   menor a mayor
        'th2 encima th5  , quedará 0,1,3,4,2,5..n
        '5 encima th2, quedará  0,1,5,2,3,4,6,..n
        Dim splitDes As String()
        Dim splitOrig As String()
        Dim posicioOrg As Integer
        Dim posicioDes As Integer
        Try

            If Len(Origen) = 0 Then Exit Sub

            splitOrig = Origen.ToUpper().Split("-"c)
            splitDes = Desti.ToUpper().Split("-"c)
            posicioOrg = CInt(splitOrig(1))
            posicioDes = CInt(splitDes(1))

            ' Moves the image in the manager first; the combos and thumbnails below are rebuilt
            ' from the new order.
            _mgr.ReordenaImg(posicioOrg, posicioDes)

            'Cargamos las img resultantes
            Dim NumImg As Integer = 0

            Try
                _TotalImgCount = _mgr.GetCount()
            Catch ex As Exception
                _TotalImgCount = 0
            End Try

            tscboSelImg.Items.Clear()
            tscboSelNomImg.Items.Clear()
            Dim nomImg As String = String.Empty

            While NumImg < _TotalImgCount
                nomImg = String.Empty
                nomImg = CStr(_mgr.GetNomImg(NumImg))
                If Len(nomImg) <> 0 Then
                    tscboSelNomImg.Items.Add(nomImg)
                End If
                tscboSelImg.ComboBox.Items.Add((NumImg + 1))
                NumImg += 1
            End While

            'Cargamos las miniaturas en el THUMBAIL VIEWER
            If _TotalImgCount > 0 Then

                Dim th As ArrayList = New ArrayList
                th = _mgr.GetThCol(glob.sPathDirectorio)
                Dim thPth As ArrayList = New ArrayList
                thPth = _mgr.GetThColPath()
                UsrPanelScroll1.AllowDrop = True
                ' Unlike ThDelete, this also turns on thumbnail drag-drop and the column combo,
                ' and it copies ThumbnailEnabled into _needImg.
                LorvaLio.Globals.DragDropTH = True
                UsrPanelScroll1.CarregarImatges(th, thPth)
                _needImg = _thumbnail.ThumbnailEnabled
                tscboNumTh.Enabled = True
                tscboSelImg.ComboBox.Text = CType(1, String)
                tscboSelImg.SelectedIndex = 0

                ' After a reorder, both combos go back to the first image.
                If _botonera.visibletsbNaNomImgCombo Then
                    tscboSelNomImg.ComboBox.Text = CType(_mgr.GetNomImg(0), String)
                    tscboSelNomImg.SelectedIndex = 0
                End If
            Else
                BorrarImgs()
            End If

            ' Reports the original and destination positions, both 0-based, as read from the index
            ' strings.
            RaiseEvent TH_Ordenado(posicioOrg, posicioDes)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region


#Region "Public Functions"

    '******************************************************************************
    '*****										CerrarUC()
    '*****
    '***** Parámetros: Evento que lo dispara
    '*****
    '***** Descripción: Se disparará al cerrar el visor. Eliminamos todos los
    '*****		handlers.
    '******************************************************************************
    Public Sub EvneniaImgViewer_UC_CerrarUC()
        Try
            ' With no manager there is nothing to release, so closing stops here.
            If _mgr Is Nothing Then Exit Sub
            ' Any background work in progress is cancelled and ended through FinProceso before
            ' images and handlers are torn down.
            If BackgroundWorker.IsBusy = True Then
                BackgroundWorker.CancelAsync()
                BackgroundWorker.Dispose()
                System.GC.Collect()
                FinProceso()
            End If
            ' Images are cleared and handlers removed while _mgr, _vwr and _host are still set;
            ' those references are released afterwards.
            BorrarImgsCargadas()
            RemoveHandlers()
            _vwr = Nothing
            _mgr = Nothing
            _host = Nothing
            ' The thumbnail panel is unloaded and disposed only when thumbnails were enabled.
            If _thumbnail.ThumbnailEnabled Then
                usrPanelScroll.EliminaIMGS()
                UsrPanelScroll1.DescarregarImatges()
                UsrPanelScroll1.Dispose()
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs even when an exception is being rethrown.
            System.GC.Collect()
        End Try

    End Sub

#End Region

    Private Sub EvneniaImgViewer_UC_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Cursor = Cursors.Default
        ' Disposing the control raises CerrarUC and hides the history and zoom forms.
        RaiseEvent CerrarUC()
        _Frmhistory.Hide()
        _FrmZoom.Hide()
    End Sub

    Private Function IsMultiTiff(ByVal objImage As Image, Optional EsPrimera As Boolean = False) As Boolean

        Dim indexImg As Integer = _ImgIndex
        ' EsPrimera also resets the shared _ImgIndex to 0. That reset happens before the
        ' BuscarMultiTiff check, so it takes place even when that check then returns False.
        If EsPrimera = True Then
            _ImgIndex = 0
            indexImg = 0
        End If
        ' While multi-TIFF searching is off, every image counts as single-page.
        If Not glob.BuscarMultiTiff Then Return False

        Dim existe As Boolean = False
        If _mgr.IsMultitif(indexImg) Then existe = True
        Return existe

    End Function

    Private Sub setImageCrop()

        ' Multi-page TIFFs get no crop version. Otherwise the current image is stored as a version
        ' at _ImgIndex, labelled with the localised crop text.
        If IsMultiTiff(CType(pbImage.Image, Image)) = True Then Exit Sub
        glob.Crop = My.Resources.erLanguage.mnuEditCrop
        _mgr.AddImgVersion(glob.Crop, _ImgIndex, _vwr.Img)

    End Sub

    Private Sub setImageRotate()

        If IsMultiTiff(CType(pbImage.Image, Image)) = True Then Exit Sub
        Dim _Rotate As String = My.Resources.erLanguage.mnuImageRotate
        Dim RotateAngle As String

        ' Any mode other than Rotate90 or Rotate180 is labelled as 270.
        If glob.RotateMode = EvneniaImgRotateMode.Rotate90 Then
            RotateAngle = My.Resources.erLanguage.mnuImageRotate90
        ElseIf glob.RotateMode = EvneniaImgRotateMode.Rotate180 Then
            RotateAngle = My.Resources.erLanguage.mnuImageRotate180
        Else : RotateAngle = My.Resources.erLanguage.mnuImageRotate270
        End If

        ' With thumbnail drag-drop on, the rotated image replaces the stored one in place, at the
        ' combo's 1-based number minus 1, and the thumbnails reload. In that case no version entry
        ' is added.
        If _thumbnail.DragDropTH Then
            Dim objImage As Image
            objImage = _vwr.Img
            ' ImageToByte disposes the image held by _vwr.Img, which is why _vwr.Img is reassigned
            ' from the manager two lines later.
            _mgr.SubstituirImg(ImageToByte(objImage), CInt(tscboSelImg.Text) - 1)
            pbImage.Image = _mgr.GetImg(CInt(tscboSelImg.Text) - 1)
            _vwr.Img = pbImage.Image
            Dim th As ArrayList = New ArrayList
            th = _mgr.GetThCol(glob.sPathDirectorio)
            Dim thPth As ArrayList = New ArrayList
            thPth = _mgr.GetThColPath()
            UsrPanelScroll1.AllowDrop = True
            UsrPanelScroll1.CarregarImatges(th, thPth)
        Else
            ' Without drag-drop, the rotation is kept as a new version labelled "<rotate> <angle>"
            ' at _ImgIndex.
            _mgr.AddImgVersion(_Rotate + " " + RotateAngle, _ImgIndex, _vwr.Img)
        End If

        ' Raised with the angle label on both paths.
        RaiseEvent ImgRotada(RotateAngle)

    End Sub

    Private Sub setImageFlip()

        If IsMultiTiff(CType(pbImage.Image, Image)) = True Then Exit Sub
        Dim _Flip As String = My.Resources.erLanguage.mnuImageFlip
        Dim FlipName As String

        ' Any mode other than FlipHoritzontal is labelled as vertical.
        If glob.SetFlipMode = EvneniaImgFlipMode.FlipHoritzontal Then
            FlipName = My.Resources.erLanguage.mnuImageFlipHz
        Else : FlipName = My.Resources.erLanguage.mnuImageFlipVt
        End If

        ' Same replace-or-version split as setImageRotate: in place when drag-drop is on,
        ' otherwise a history version.
        If _thumbnail.DragDropTH Then
            Dim objImage As Image
            objImage = _vwr.Img
            _mgr.SubstituirImg(ImageToByte(objImage), CInt(tscboSelImg.Text) - 1)
            pbImage.Image = _mgr.GetImg(CInt(tscboSelImg.Text) - 1)
            _vwr.Img = pbImage.Image
            Dim th As ArrayList = New ArrayList
            th = _mgr.GetThCol(glob.sPathDirectorio)
            Dim thPth As ArrayList = New ArrayList
            thPth = _mgr.GetThColPath()
            UsrPanelScroll1.AllowDrop = True
            UsrPanelScroll1.CarregarImatges(th, thPth)
        Else
            _mgr.AddImgVersion(_Flip + " " + FlipName, _ImgIndex, _vwr.Img)
        End If

        RaiseEvent ImgFlip(FlipName)

    End Sub

    Private Sub revisarMnuEvneniaViewer()

        ' An empty plugins menu is hidden and removed from the context menu.
        If mnuPlugins.DropDownItems.Count = 0 Then
            If MnuEvneniaViewer.Items.Contains(mnuPlugins) Then
                mnuPlugins.Visible = False
                MnuEvneniaViewer.Items.Remove(mnuPlugins)
            End If
        End If

        If glob.ShowVersionList Then
            mnuWHistory.Checked = True
            _Frmhistory.Show()
        Else
            mnuWHistory.Checked = False
        End If

        ZoomWindowSate()

        ' The pan flag picks the mode; when it is off, the "none" menu item is checked and the
        ' mode is Zoom.
        If glob.InteractModePan Then
            mnuEditPan.Checked = True
            mnuEditNone.Checked = False
            glob.InteractMode = EvneniaImgInteractMode.Pan
        Else
            mnuEditPan.Checked = False
            mnuEditNone.Checked = True
            glob.InteractMode = EvneniaImgInteractMode.Zoom
        End If
    End Sub

#Region "Public Inicializar"

    Public Sub Inicializar()

        ' glob is created only once. The helper, manager and viewer are rebuilt on every call from
        ' the provider assembly and type in AdViewerParametros.
        If glob Is Nothing Then glob = New Globals()

        If Not _helper Is Nothing Then _helper = Nothing

        If Not _mgr Is Nothing Then _mgr = Nothing

        If Not _vwr Is Nothing Then _vwr = Nothing

        _helper = IEvneniaImgHelper.CreateHelper(AdViewerParametros.providerAssembly, AdViewerParametros.providerType)
        _mgr = _helper.GetEvneniaImgManager()
        _vwr = _helper.GetEvneniaImgViewer()

        'Funcions de control del vwr
        glob.SetFlipMode = 99
        glob.RotateMode = 99

        glob.ImgLoaded = False
        glob.Crop = String.Empty
        ' Stores the primary screen's size as the picture box height and width.
        glob.PbHeight = Screen.PrimaryScreen.Bounds.Size.Height
        glob.PbWidth = Screen.PrimaryScreen.Bounds.Size.Width

        If Not glob.ShowVersionList Then
            _Frmhistory.Hide()
            mnuWHistory.Checked = False
        Else
            mnuWHistory.Checked = True
        End If


        CheckPublicProperties()


        pbImage.SizeMode = PictureBoxSizeMode.Zoom

        CrearHandlers()

        mnuEditInteractMode()

        ' Toolbar, menu and status bar setup runs only on the first initialization, because glob
        ' and its UCinicializado flag survive later calls.
        If Not glob.UCinicializado Then

            SetPropiedadesBotonera()
            SetPropiedadesMenu()
            setStatusStripBar() 'Gestión de la barra de estado
            glob.ShowFrmZoom = AdViewerParametros.ShowfrmZoom
            glob.UCinicializado = True

        End If

    End Sub 'Inicializar


#End Region

    Private Sub ThumbNailViewerEnabled()

        If Not _thumbnail.ThumbnailEnabled Then
            OcultarMiniaturas()
        Else
            MostrarMiniaturas()
        End If

    End Sub


    Private Sub OcultarMiniaturas()
        ' The minimum sizes are zeroed first because SplitterDistance cannot be set below
        ' Panel1MinSize.
        SplitContainer1.Panel1MinSize = 0
        SplitContainer1.Panel2MinSize = 0
        SplitContainer1.SplitterDistance = 0
        SplitContainer1.IsSplitterFixed = True
        SplitContainer1.Panel1Collapsed = True
    End Sub

    Private Sub MostrarMiniaturas()
        SplitContainer1.Panel1MinSize = 25
        SplitContainer1.Panel2MinSize = 25
        ' The panel is expanded before the distance is set, so the 200-pixel width applies to a
        ' visible panel.
        SplitContainer1.Panel1Collapsed = False
        SplitContainer1.SplitterDistance = 200
        SplitContainer1.IsSplitterFixed = False
        UsrPanelScroll1.Refresh()
    End Sub

    Private Sub chekMenu()

        ' Nothing is refreshed in the designer or while the menu is hidden.
        If Me.DesignMode Then Exit Sub
        If Not glob.VisibleMnuEvneniaViewer Then Exit Sub

        mnuKeepZoomEnabled()

        mnuShowHistory()

        ScaleToGray()

        mnuKeepFit()

        mnuKeepFlipEnabled()

        mnuKeepRotateEnabled()

        mnuEditInteractMode()

        CheckNumThumbnail()

    End Sub

    Private Sub CheckNumThumbnail()

        ' The column combo is hidden whenever thumbnails are disabled.
        If _thumbnail.ThumbnailEnabled = False Then
            tscboNumTh.Visible = False
            Exit Sub
        End If
        ' Shows the current column count; setting Text here raises TextChanged.
        tscboNumTh.SelectedItem = LorvaLio.Globals.Numcolumnas
        tscboNumTh.Text = CType(LorvaLio.Globals.Numcolumnas, String)

    End Sub

    Private Sub tscboNumTh_TextChanged1(sender As Object, e As EventArgs) Handles tscboNumTh.TextChanged
        If glob Is Nothing Then
            Exit Sub
        End If
        ' Text changes before glob exists or before an image is loaded do not change the columns.
        If glob.ImgLoaded = False Then
            Exit Sub
        End If
        NumThChange()
    End Sub

    Private Sub NumThChange()

        Try
            ' The combo is disabled during the update and re-enabled afterwards. Invalid text
            ' leaves the column count as it was.
            tscboNumTh.Enabled = False
            If ValidarTHCombo() Then
                LorvaLio.Globals.Numcolumnas = CInt(tscboNumTh.Text)
                UsrPanelScroll1.EstablirNumeroColumnes()
            End If
            tscboNumTh.Enabled = True
            tscboNumTh.Focus()
        Catch ex As Exception
            ' Any exception falls back to a single column.
            LorvaLio.Globals.Numcolumnas = 1
            UsrPanelScroll1.EstablirNumeroColumnes()
            tscboNumTh.Enabled = True
            tscboNumTh.Focus()
        End Try
    End Sub 'NumThChange


End Class
