' Handles the viewer's fit modes, rotation and flipping, printing and single-image navigation for
' the control. Each toolbar and menu handler first calls ExisteImatgeCargada. Rotate and Flip take
' their source from imaOriginalDimensionar or the displayed image, transform it through _vwr and
' put the result back in pbImage, with the chosen mode stored in glob so the Keep routines can
' replay it. Print fills three parallel lists (_OrderArray, _ImgArray, _TifArray) with one entry
' per printable page, GetImgRang renders a range of them into m_PrintBitmap, and PrintPage draws
' one bitmap per page while EndPrint cleans up after a preview. Navigation drives one of two
' combos, and their change handlers call ImgNavigation.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing


Imports System.Resources
Imports Galvelor.Viewer.IHost
Imports Galvelor.Viewer.IEvneniaViewer
Imports Galvelor.Viewer.IPlugIns
Imports Galvelor.Viewer.IInterfaces
Partial Public Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

#Region "VARIABLES"

#End Region
#Region "Controls"

#End Region
#Region "Funcions d'ajust"

    ''' <summary>
    ''' Each fit routine resets FactorCuadrant to 1 before refitting, so no earlier zoom factor
    ''' carries into the new mode; takePbImgDimension runs after AjustarFit so it sees the refitted
    ''' image.
    ''' </summary>
    Private Sub FitWidth()
        FactorCuadrant = 1
        AjustarFit(EvneniaImgFitMode.FitWidth, False)
        takePbImgDimension()
    End Sub


    Private Sub tsbNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNormal.Click
        Try
            ' Any exception from the loaded-image check or from the fit is caught and thrown again
            ' to whoever raised the click.
            ExisteImatgeCargada()
            FitNormal()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub FitNormal()
        FactorCuadrant = 1
        AjustarFit(EvneniaImgFitMode.Normal, False)
        takePbImgDimension()
    End Sub

    Private Sub tsbStretch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbStretch.Click
        Try
            ExisteImatgeCargada()
            FitStretch()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub FitStretch()
        FactorCuadrant = 1
        AjustarFit(EvneniaImgFitMode.Stretch, False)
        takePbImgDimension()
    End Sub


#End Region
#Region "Rotar imatges"

    ''' <summary>
    ''' The check runs before the toggle, so if it throws, the menu tick and glob.KeepRotateMode
    ''' stay as they were.
    ''' </summary>
    Private Sub mnuImageKeepRotation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageKeepRotation.Click
        Try
            ExisteImatgeCargada()
            mnuImageKeepRotation.Checked = Not (mnuImageKeepRotation.Checked)
            If mnuImageKeepRotation.Checked = True Then
                glob.KeepRotateMode = True
            Else
                glob.KeepRotateMode = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies the menu tick into glob.KeepRotateMode without toggling it, to bring the global flag
    ''' back in line with the menu.
    ''' </summary>
    Private Sub mnuKeepRotateEnabled()
        If mnuImageKeepRotation.Checked = True Then
            glob.KeepRotateMode = True
        Else
            glob.KeepRotateMode = False
        End If
    End Sub

    ''' <summary>
    ''' Replays the rotation last stored in glob.RotateMode on the current image; for example, after
    ''' a Rotate90 with keep mode on, the image is turned 90 degrees again here. Unlike Rotate90, it
    ''' calls AjustarUndoRedo without testing for a multi-page TIFF.
    ''' </summary>
    Private Sub KeepRotateMode()
        If glob.KeepRotateMode = True Then
            Rotate(glob.RotateMode)
            setImagenPintada()
            AjustarUndoRedo()
            AjustarFit(glob.SetViewMode, False)
        End If
    End Sub
    ''' <summary>
    ''' Graus is stored in glob.RotateMode before rotating so KeepRotateMode can reuse it. When
    ''' glob.EscalarImg is set, rotation starts from imaOriginalDimensionar rather than the image
    ''' currently shown, and the result replaces pbImage.Image either way.
    ''' </summary>
    Private Sub Rotate(ByVal Graus As EvneniaImgRotateMode)
        ExisteImatgeCargada()
        glob.RotateMode = Graus
        If glob.EscalarImg = True Then
            _vwr.Img = imaOriginalDimensionar
        Else
            _vwr.Img = pbImage.Image
        End If
        _vwr.Rotate(Graus)
        pbImage.Image = _vwr.Img


    End Sub

     ''' <summary>
     ''' Rotates the shown image by any angle given as text, which Single.Parse reads with the
     ''' current culture and rejects when it isn't a number. Worked case, 100x50 image at 90
     ''' degrees: centred corners (-50,-25),(50,-25),(-50,25),(50,25) become
     ''' (-25,50),(-25,-50),(25,50),(25,-50); minX -25 and minY -50 shift them to
     ''' (0,100),(0,0),(50,100),(50,0) in a 50x100 bitmap. Because Y grows downward, the top-left
     ''' corner lands bottom-left, so a positive angle turns the picture counterclockwise on screen.
     ''' </summary>
     Private Sub rotatemanual(ByVal graus As String)
        ''*************** etapa 1: Rotación ********************
        Dim bmpOriginal As New Bitmap(pbImage.Image)

        'ancho y altura original 
        Dim originalWidth As Single = bmpOriginal.Width
        Dim originalHeigth As Single = bmpOriginal.Height

        'pasamos a radianes 
        'graus es el angulo de rotacion (incluido con decimales) en el cual queremos rotar
        Dim angle As Single = Single.Parse(graus) * Math.PI / 180.0

        'inicializar el cos y sen 
        Dim cos As System.Single = Math.Cos(angle)
        Dim sin As System.Single = Math.Sin(angle)

        'declarar e inicializar los puntos de la imagen original 
        Dim originalpoints As Point() = _
                                New Point() _
                                { _
                                New Point(0, 0), _
                                New Point(originalWidth, 0), _
                                New Point(0, originalHeigth), _
                                New Point(originalWidth, originalHeigth) _
                                }

        'declarar e inicializar los puntos de la imagen rotada 
        Dim rotatedpoints(3) As Point

        'por cada punto de la imagen trasladar el origen (0,0) al punto medio de la imagen 
        'esto se hace por cada punto de la original 
        Dim dx As Single = originalWidth / 2
        Dim dy As Single = originalHeigth / 2

        Dim i As Int64 = 0

        While (i <= 3)
            originalpoints(i).X = originalpoints(i).X - dx
            originalpoints(i).Y = originalpoints(i).Y - dy

            i += 1


        End While

        'aplicar las formulas matriciales de rotacion: 
        '| newx |     |  cos(angulo)    sin(angulo) |   | x | 
        '|      |  =  |                             | * |   | 
        '| newy |     | -sin(angulo)    cos(angulo) |   | y | 

        Dim newx, newy As Single

        i = 0

        ' Each corner goes through the rotation matrix in turn; results are rounded to whole
        ' pixels by the conversion to Int32.
        While (i <= 3)
            newx = originalpoints(i).X
            newy = originalpoints(i).Y
            rotatedpoints(i).X = CType((newx * cos + newy * sin), Int32)
            rotatedpoints(i).Y = CType((-newx * sin + newy * cos), Int32)
            i += 1


        End While

        'una vez transformados los 4 puntos.. los tenemos que trasladar todos de tal manera que ninguno tenga coordenadas negativas y 
        'que encajen perfectamente en la esquina superior izquierda de nuestro nuevo bitmap 
        Dim minX, minY As Single

        ' The smallest X and Y among the four rotated corners are searched independently, since
        ' they can come from different corners.
        minX = rotatedpoints(0).X
        minY = rotatedpoints(0).Y

        i = 1

        While (i <= 3)

            If minX > rotatedpoints(i).X Then
                minX = rotatedpoints(i).X
            End If

            If minY > rotatedpoints(i).Y Then
                minY = rotatedpoints(i).Y
            End If

            i += 1


        End While

        'yah tenemos minX y minY.. ahora vamos a trasladar el origen (0,0) de la imagen al punto (minX, minY) haciendo que la imagen original rotada 
        'quede toda en el primer cuadrante perfectamente pegada. 

        i = 0

        While (i <= 3)

            ' After this shift every corner has non-negative coordinates, with at least one corner
            ' touching each of the left and top edges.
            rotatedpoints(i).X = CType(rotatedpoints(i).X - minX, Int32)
            rotatedpoints(i).Y = CType(rotatedpoints(i).Y - minY, Int32)
            i += 1


        End While

        'declarar e inicializar el nuevo bitmap 
        Dim rotatedBitmap As Bitmap = New Bitmap(CType(-2 * minX, Int32), CType(-2 * minY, Int32))

        'crear el objeto graphics y pintar la imagen original rotada en el nuevo bitmap 
        Dim grRotada As Graphics = Graphics.FromImage(rotatedBitmap)
        ' The new bitmap measures -2*minX by -2*minY because the rotated corners are symmetric
        ' about the centre, so the largest coordinate equals minus the smallest. Only three points
        ' are kept because this DrawImage overload takes the destinations of the upper-left,
        ' upper-right and lower-left corners and infers the fourth.
        ReDim Preserve rotatedpoints(2)
        grRotada.DrawImage(bmpOriginal, rotatedpoints)

        ' The result goes straight to the picture box: nothing is stored in glob or _vwr, and no
        ' undo or fit step follows.
        pbImage.Image = rotatedBitmap

    End Sub

    Private Sub mnuImageRotate90_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageRotate90.Click
        Try
            ExisteImatgeCargada()
            Rotate90()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Rotates a quarter turn, marks the image as painted, adjusts undo/redo only when the shown
    ''' image isn't a multi-page TIFF, then refits using the view mode held in glob.SetViewMode.
    ''' </summary>
    Private Sub Rotate90()
        Rotate(EvneniaImgRotateMode.Rotate90)
        setImagenPintada()
        ' For a multi-page TIFF, AjustarUndoRedo is skipped, so the rotation doesn't go through
        ' that step.
        If Not IsMultiTiff(pbImage.Image, False) Then
            AjustarUndoRedo()

        End If
        AjustarFit(glob.SetViewMode, False)
    End Sub
    Private Sub mnuImageRotate180_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageRotate180.Click
        Try
            ExisteImatgeCargada()
            Rotate180()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as Rotate90, with a half turn.
    ''' </summary>
    Private Sub Rotate180()
        Rotate(EvneniaImgRotateMode.Rotate180)
        setImagenPintada()
        If Not IsMultiTiff(pbImage.Image, False) Then
            AjustarUndoRedo()

        End If
        AjustarFit(glob.SetViewMode, False)
    End Sub
    Private Sub mnuImageRotate270_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageRotate270.Click
        Try
            ExisteImatgeCargada()
            Rotate270()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as Rotate90, with a three-quarter turn.
    ''' </summary>
    Private Sub Rotate270()
        Rotate(EvneniaImgRotateMode.Rotate270)
        setImagenPintada()
        If Not IsMultiTiff(pbImage.Image, False) Then
            AjustarUndoRedo()

        End If
        AjustarFit(glob.SetViewMode, False)
    End Sub

    ''' <summary>
    ''' The toolbar buttons share the Rotate routines with the menu items, so both paths give the
    ''' same result.
    ''' </summary>
    Private Sub tsbRotate90_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRotate90.Click
        Try
            ExisteImatgeCargada()
            Rotate90()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub tsbRotate180_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRotate180.Click
        Try
            ExisteImatgeCargada()
            Rotate180()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub tsbRotate1270_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRotate1270.Click
        Try
            ExisteImatgeCargada()
            Rotate270()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region
#Region "Flipear imatges"
    ''' <summary>
    ''' Copies the flip menu tick into glob.KeepFlipMode, mirroring mnuKeepRotateEnabled.
    ''' </summary>
    Private Sub mnuKeepFlipEnabled()
        If mnuImageKeepFlip.Checked = True Then
            glob.KeepFlipMode = True
        Else
            glob.KeepFlipMode = False
        End If
    End Sub
    ''' <summary>
    ''' As with the rotation toggle, a failed loaded-image check leaves both the tick and
    ''' glob.KeepFlipMode unchanged.
    ''' </summary>
    Private Sub mnuImageKeepFlip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageKeepFlip.Click
        Try
            ExisteImatgeCargada()
            mnuImageKeepFlip.Checked = Not (mnuImageKeepFlip.Checked)
            If mnuImageKeepFlip.Checked = True Then
                glob.KeepFlipMode = True
            Else
                glob.KeepFlipMode = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Replays glob.SetFlipMode when keep mode is on; unlike KeepRotateMode, it neither refits nor
    ''' adjusts undo/redo.
    ''' </summary>
    Private Sub KeepImgFlip()
        If glob.KeepFlipMode = True Then
            Flip(glob.SetFlipMode)
            setImagenPintada()
        End If
    End Sub

    ''' <summary>
    ''' ModoFit carries the flip mode; it is saved in glob.SetFlipMode before flipping so
    ''' KeepImgFlip can repeat it, and the source image is chosen by glob.EscalarImg exactly as in
    ''' Rotate.
    ''' </summary>
    Private Sub Flip(ByVal ModoFit As EvneniaImgFlipMode)
        ExisteImatgeCargada()
        glob.SetFlipMode = ModoFit
        If glob.EscalarImg = True Then
            _vwr.Img = imaOriginalDimensionar
        Else
            _vwr.Img = pbImage.Image
        End If
        _vwr.FlipTo(ModoFit)
        pbImage.Image = _vwr.Img

    End Sub

    ''' <summary>
    ''' Flip handlers also call takePbImgDimension after refitting, which the rotation routines
    ''' don't do.
    ''' </summary>
    Private Sub tsbHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbHorizontal.Click
        Try
            ExisteImatgeCargada()
            Flip(EvneniaImgFlipMode.Flip_Horizontal)
            setImagenPintada()
            If Not IsMultiTiff(pbImage.Image, False) Then
                AjustarUndoRedo()

            End If
            AjustarFit(glob.SetViewMode, False)
            takePbImgDimension()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Vertical counterpart of the horizontal button, with the same painted, undo/redo, fit and
    ''' dimension steps.
    ''' </summary>
    Private Sub tsbVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbVertical.Click
        Try
            ExisteImatgeCargada()
            Flip(EvneniaImgFlipMode.Flip_Vertical)
            setImagenPintada()
            If Not IsMultiTiff(pbImage.Image, False) Then
                AjustarUndoRedo()

            End If
            AjustarFit(glob.SetViewMode, False)
            takePbImgDimension()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The menu items repeat the toolbar flip sequence rather than sharing a routine, so a change
    ''' to one must be copied to the other.
    ''' </summary>
    Private Sub mnuImageFlipVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageFlipVt.Click
        Try
            ExisteImatgeCargada()
            Flip(EvneniaImgFlipMode.Flip_Vertical)
            setImagenPintada()
            If Not IsMultiTiff(pbImage.Image, False) Then
                AjustarUndoRedo()

            End If
            AjustarFit(glob.SetViewMode, False)
            takePbImgDimension()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub mnuImageFlipHorizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImageFlipHz.Click
        Try
            ExisteImatgeCargada()
            Flip(EvneniaImgFlipMode.Flip_Horizontal)
            setImagenPintada()
            If Not IsMultiTiff(pbImage.Image, False) Then
                AjustarUndoRedo()

            End If
            AjustarFit(glob.SetViewMode, False)
            takePbImgDimension()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "imprimir imatges"
    ''' <summary>
    ''' True asks Print for the preview dialog; the non-preview handlers pass False and go through
    ''' the printer dialog.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        Try
            ExisteImatgeCargada()
            Print(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintnotPreview.Click
        Try
            ExisteImatgeCargada()
            Print(False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub tsbPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrintPreview.Click
        Try
            ExisteImatgeCargada()
            Print(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        Try
            ExisteImatgeCargada()
            Print(False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a flat page list over every image the manager holds, expanding each multi-page TIFF
    ''' into one entry per page, renders the chosen range to bitmaps, then either shows the preview
    ''' or prints after the printer dialog. With a preview, the lists and bitmaps outlive this call
    ''' and EndPrint clears them.
    ''' </summary>
    Public Sub Print(ByVal ImprimirPreview As Boolean)

        _NumImpresion = 0
        ' Cada impresión empieza por la primera pasada: la de la vista previa guarda sus páginas para imprimirlas desde ella.
        ImpresionEvaluada = False
        ' Mono deja en el documento el controlador de la vista previa anterior: otra vista previa saldría vacía y la impresión no llegaría a la impresora.
        m_PrintDocument.PrintController = New StandardPrintController
        ' CancelPrinting is cleared for the new job; PrintPage raises it when a page event arrives
        ' cancelled.
        CancelPrinting = False
        Dim ContTif As Integer
        Dim Cont As Integer
        Dim IndexCount As Integer
        Dim NumItemsImprimir As Integer
        Dim Inicio As Integer
        Dim final As Integer
        Dim nTif As Integer
        Dim nTotalImg As Integer
        Cont = 0
        ContTif = 0
        IndexCount = 0
        NumItemsImprimir = 0
        ExisteImatgeCargada()
        ' The count of images from _mgr bounds the loop that builds the page list.
        nTotalImg = _mgr.GetCount
        ' The three lists run in parallel: entry k gives page k's order number, its image index in
        ' _mgr and its TIFF page, or 999999 when the image isn't a multi-page TIFF.
        _OrderArray.Clear()
        _ImgArray.Clear()
        _TifArray.Clear()
        _ImprimirPreview = ImprimirPreview

        Try
            ' Bitmaps from any earlier job are dropped so _LastImpresion, later taken from the
            ' list's count, matches only this job.
            If m_PrintBitmap.Count > 0 Then

                m_PrintBitmap.Clear()
            End If
            Cursor = Cursors.WaitCursor

            'Primero formateamos los array para controlar las paginas
            While IndexCount < nTotalImg

                Dim ImgPrintTif As Boolean
                Dim index As Integer

                ' Example with three images where the second is a three-page TIFF: _ImgArray
                ' becomes 0,1,1,1,2 and _TifArray becomes 999999,0,1,2,999999, giving five
                ' printable entries.
                ImgPrintTif = _mgr.IsMultitif(IndexCount)

                If ImgPrintTif Then
                    index = _mgr.GetNumTIF(IndexCount)
                    For nTif = 0 To index - 1
                        If Not CancelPrinting Then
                            _OrderArray.Add(Cont)

                            _ImgArray.Add(IndexCount)

                            _TifArray.Add(ContTif)
                            Cont += 1

                            IndexCount = IndexCount
                            ContTif += 1
                        End If
                    Next
                    IndexCount += 1
                    ContTif = 999999

                Else

                    _OrderArray.Add(Cont)

                    _ImgArray.Add(IndexCount)

                    ' The 999999 marker is what GetImgRang and the current-page case test to
                    ' choose between GetTIF and GetImg.
                    _TifArray.Add(999999)
                    IndexCount += 1

                End If

                Cont += 1
                ContTif = 0


            End While

            Cursor = Cursors.Default

            Inicio = 0
            final = 0

            ' For a preview, every entry is rendered up front, and _LastImpresion is set to the
            ' number of bitmaps so PrintPage knows where the document ends.
            If ImprimirPreview Then
                ppdViewer = New PrintPreviewDialog

                Dim NumItemsImprimirPrev As Integer
                Dim InicioPrev As Integer
                Dim FinalPrev As Integer
                NumItemsImprimirPrev = 0
                InicioPrev = 0
                FinalPrev = 0


                InicioPrev = 0
                FinalPrev = _OrderArray.Count - 1

                GetImgRang(InicioPrev, FinalPrev, m_PrintDocument)
                ppdViewer.Document = m_PrintDocument
                _NumImpresion = 0
                _LastImpresion = m_PrintBitmap.Count
                m_PrintDocument.DocumentName = _LastImpresion
                ppdViewer.UseAntiAlias = True
                ' ShowDialog is modal, so the code after it runs only once the preview window
                ' closes.
                ppdViewer.ShowDialog()
                ppdViewer.Focus()

            End If


            'fin Preview impresion


            If Not ImprimirPreview Then
                ' The printer dialog's result is read as an integer; 1 is DialogResult.OK, and any
                ' other value shows the cancellation message and leaves.
                Dim res As Integer = 1
                Dim InicioPrint As Integer
                Dim FinalPrint As Integer

                Dim pd As New PrintDialog
                ' The dialog offers pages 1 to the number of entries, so its page numbers are the
                ' 1-based positions in the lists.
                pd.PrinterSettings.FromPage = 1
                pd.PrinterSettings.ToPage = _OrderArray.Count
                pd.AllowSomePages = True
                pd.AllowCurrentPage = True
                pd.ShowHelp = False
                ' Portrait is forced before the dialog opens; the orientation picked in the dialog
                ' is copied to the document afterwards.
                pd.PrinterSettings.DefaultPageSettings.Landscape = False
                m_PrintDocument.DefaultPageSettings.Landscape = pd.PrinterSettings.DefaultPageSettings.Landscape

                InicioPrint = 0
                FinalPrint = 0
                res = pd.ShowDialog()

                If res = 1 Then
                    Cursor = Cursors.WaitCursor
                    Select Case pd.PrinterSettings.PrintRange
                        Case PrintRange.AllPages ' Se ha seleccionado imprimir todas las páginas.
                            InicioPrint = 0
                            FinalPrint = _OrderArray.Count - 1
                            Inicio = InicioPrint
                            final = FinalPrint

                        Case PrintRange.CurrentPage ' Se ha seleccionado imprimir la página actual.
                            ' Only the entry shown: the first one of the current image, or the page
                            ' shown when that image is a multi-page TIFF.
                            InicioPrint = _ImgArray.IndexOf(CStr(ImgIndex))
                            ' When the image is a multi-page TIFF and SelTif confirms a valid page
                            ' in the combo, that 1-based page is added as an offset; for example,
                            ' an image whose pages start at entry 1 with page 3 selected prints
                            ' entry 3.
                            If _TifArray(InicioPrint) <> "999999" AndAlso SelTif() = 1 Then InicioPrint += CInt(tscboSelTif.ComboBox.Text) - 1
                            FinalPrint = InicioPrint
                            NumItemsImprimir = 1
                            Inicio = InicioPrint
                            final = FinalPrint

                        Case PrintRange.SomePages ' Se ha seleccionado imprimir un rango de páginas.
                            ' The dialog's 1-based pages become 0-based entries; From 2 To 4
                            ' selects entries 1 to 3.
                            InicioPrint = pd.PrinterSettings.FromPage - 1

                            FinalPrint = pd.PrinterSettings.ToPage - 1

                            NumItemsImprimir = pd.PrinterSettings.ToPage - pd.PrinterSettings.FromPage
                            If (InicioPrint < 0) Then
                                InicioPrint = 0
                            End If

                            ' A zero or negative span with both ends at 0 is taken as the whole
                            ' list for NumItemsImprimir.
                            Select Case NumItemsImprimir
                                Case Is <= 0
                                    If InicioPrint = 0 And FinalPrint = 0 Then
                                        NumItemsImprimir = _OrderArray.Count
                                    End If
                            End Select

                            ' If the requested end is past the last entry, the end is clamped to
                            ' the last entry.
                            If (FinalPrint > _OrderArray.Count - 1) Then

                                FinalPrint = _OrderArray.Count - 1

                            End If

                            Inicio = InicioPrint
                            final = FinalPrint

                    End Select

                    ' Orientation is set before rendering because FitImgPrint receives the
                    ' document; the dialog's PrinterSettings are only assigned after the bitmaps
                    ' exist.
                    m_PrintDocument.DefaultPageSettings.Landscape = pd.PrinterSettings.DefaultPageSettings.Landscape
                    GetImgRang(InicioPrint, FinalPrint, m_PrintDocument)
                    _NumImpresion = 0
                    _LastImpresion = m_PrintBitmap.Count
                    m_PrintDocument.PrinterSettings = pd.PrinterSettings
                    pd.Document = m_PrintDocument
                    m_PrintDocument.DocumentName = _LastImpresion
                    ' The page setup dialog is tied to the document and given the printer dialog's
                    ' settings, including duplex, and its settings are then copied back to both
                    ' the document and the dialog's document.
                    With PageSetupDialog1
                        .Document = m_PrintDocument
                        .PageSettings = Me.m_PrintDocument.DefaultPageSettings
                        .PageSettings.PrinterSettings.Duplex = pd.PrinterSettings.Duplex
                        .PageSettings.PrinterSettings = pd.PrinterSettings
                    End With

                    m_PrintDocument.PrinterSettings = PageSetupDialog1.PrinterSettings
                    pd.Document.PrinterSettings = PageSetupDialog1.PrinterSettings
                    Cursor = Cursors.Default


                    ' Printing raises BeginPrint, PrintPage for each bitmap and EndPrint on
                    ' m_PrintDocument.
                    pd.Document.Print()
                Else
                    MsgBox("Impresión cancelada", MsgBoxStyle.Information, "Información")
                    Exit Sub
                End If
            End If
            ' Leaving here, or through the cancelled-dialog exit, still runs the Finally block.
            Exit Sub
        Catch ex As Exception
            Throw ex
        Finally
            ' Direct printing frees the lists and bitmaps as soon as Print returns; a preview
            ' keeps them, because its own print button draws from them again, and EndPrint
            ' releases them then.
            If _ImprimirPreview = False Then
                _OrderArray.Clear()
                _ImgArray.Clear()
                _TifArray.Clear()
                m_PrintBitmap.Clear()

                System.GC.Collect()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' The first pass over a document ends with ImpresionEvaluada set and _NumImpresion rewound to
    ''' 0 by PrintPage, so nothing happens here. After a later pass, the counter stays at the last
    ''' page, so a preview job is freed and the preview window closed.
    ''' </summary>
    Private Sub m_PrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_PrintDocument.EndPrint

        If _ImprimirPreview = True And ImpresionEvaluada = True AndAlso _NumImpresion > 0 Then
            ImpresionEvaluada = False
            _OrderArray.Clear()
            _ImgArray.Clear()
            _TifArray.Clear()
            m_PrintBitmap.Clear()
            m_PrintDocument.Dispose()
            System.GC.Collect()
            ppdViewer.Close()
        End If


    End Sub

    ''' <summary>
    ''' Draws one prepared bitmap per page, taking them in order through _NumImpresion, which Print
    ''' and the first-pass rewind set back to 0.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        Dim AnchoImgOriginal As Integer
        Dim AltoImgOriginal As Integer

        With m_PrintDocument.DefaultPageSettings

            ' A positive margin gives an offset of 0, and a zero margin gives the margin itself,
            ' also 0, so the bitmap is placed from the graphics origin.
            If .Margins.Left / 2 > 0 Then
                AnchoImgOriginal = 0
            Else
                AnchoImgOriginal = .Margins.Left
            End If

            If .Margins.Top / 2 > 0 Then
                AltoImgOriginal = 0
            Else
                AltoImgOriginal = .Margins.Top
            End If

        End With

        ' Once a pass has been evaluated and the counter already stands at the end, nothing is
        ' drawn.
        If ImpresionEvaluada = True And _NumImpresion >= _LastImpresion Then

            Exit Sub
        End If


        ' Both orientations use the same call; the bitmap's own size is used, as already fitted to
        ' the document by FitImgPrint.
        If m_PrintDocument.DefaultPageSettings.Landscape = True Then

            e.Graphics.DrawImage(m_PrintBitmap.Item(_NumImpresion), AnchoImgOriginal, AltoImgOriginal, m_PrintBitmap.Item(_NumImpresion).Width, m_PrintBitmap.Item(_NumImpresion).Height)

        Else

            e.Graphics.DrawImage(m_PrintBitmap.Item(_NumImpresion), AnchoImgOriginal, AltoImgOriginal, m_PrintBitmap.Item(_NumImpresion).Width, m_PrintBitmap.Item(_NumImpresion).Height)

        End If

        ' More pages are requested by default and withdrawn only below, when the last bitmap is
        ' reached or the page is cancelled.
        e.HasMorePages = True
        _NumImpresion = _NumImpresion + 1

        ' Reaching the last bitmap ends the document. On the first pass it also rewinds the
        ' counter, so a later pass, such as printing from the preview, starts again at page 0.
        If _NumImpresion >= _LastImpresion Then
            If ImpresionEvaluada = False Then
                ImpresionEvaluada = True
                _NumImpresion = 0
            End If
            e.HasMorePages = False
        End If

        ' A cancelled page raises CancelPrinting and stops further pages.
        If e.Cancel = True Then
            CancelPrinting = True
            e.HasMorePages = False


        End If

    End Sub

    ''' <summary>
    ''' Renders entries istart to iEnd inclusive and appends each to m_PrintBitmap; an empty range
    ''' adds nothing. With the example lists, istart 1 and iEnd 3 load TIFF pages 0, 1 and 2 of
    ''' image 1 through GetTIF. The parameter hides the field of the same name, and callers pass
    ''' that field.
    ''' </summary>
    Private Sub GetImgRang(ByVal istart As Integer, ByVal iEnd As Integer, ByVal m_PrintDocument As PrintDocument)


        While istart <= iEnd

            If _TifArray(istart) <> "999999" Then

                _vwr.Img = _mgr.GetTIF(_ImgArray(istart), _TifArray(istart))

            Else
                _vwr.Img = _mgr.GetImg(_ImgArray(istart))
            End If

            Dim image As Image

            ' FitImgPrint sizes each image for the document and receives
            ' glob.TractarImgBNenImpresion with it.
            image = _vwr.FitImgPrint(glob.TractarImgBNenImpresion, m_PrintDocument)



            m_PrintBitmap.Add(image)

            istart = istart + 1
        End While

    End Sub

#End Region
#Region "Navegacio imatges individuals"
    ''' <summary>
    ''' Sets the wait cursor and disables the whole toolbar; EnableNavigation restores both.
    ''' </summary>
    Private Sub DisableNavigation()

        Me.Cursor = Cursors.WaitCursor
        tsAdViewerUC.Enabled = False

    End Sub

    Private Sub EnableNavigation()
        Me.Cursor = Cursors.Default
        tsAdViewerUC.Enabled = True


    End Sub

    ''' <summary>
    ''' Returns 1 only when the TIFF page combo holds a number from 1 to its item count, and 0
    ''' otherwise; with four items, "5" or an empty text gives 0.
    ''' </summary>
    Private Function SelTif() As Integer
        Dim iSelect As Integer

        If IsNumeric(tscboSelTif.ComboBox.Text) Then

            If Trim(tscboSelTif.ComboBox.Text) <> String.Empty Then

                If Not tscboSelTif.ComboBox.Text Is DBNull.Value Then
                    iSelect = CInt(tscboSelTif.ComboBox.Text)
                    If iSelect <= tscboSelTif.ComboBox.Items.Count And iSelect > 0 Then

                        If Len(tscboSelTif.ComboBox.Text) <> 0 Then

                            Return 1

                        End If
                    End If
                End If
            End If

        End If
        Return 0

    End Function

    ''' <summary>
    ''' Values outside 1 to _TotalImgCount are ignored. After the text is set, ImgNavigation runs
    ''' only when the combo's SelectedIndex differs from IndiceImg.
    ''' </summary>
    Public Sub NavegaSeleccio(ByVal IndiceImg As Integer)
        If IndiceImg > 0 And IndiceImg <= _TotalImgCount Then
            tscboSelImg.Text = IndiceImg
            If Not tscboSelImg.SelectedIndex = IndiceImg Then

                ImgNavigation()

            End If

        End If
    End Sub

    ''' <summary>
    ''' The public Do methods expose the private navigation routines unchanged, including their
    ''' loaded-image check.
    ''' </summary>
    Public Sub DoFirstImg()

        FirstImg()

    End Sub

    Public Sub DoLasttImg()
        LastImg()
    End Sub

    Public Sub DoNextImg()
        NextImg()
    End Sub

    Public Sub DoPreviousImg()
        PreviousImg()
    End Sub

    ''' <summary>
    ''' Which combo is changed depends on _botonera: the number combo alone gets the text "1", the
    ''' name combo alone gets index 0, and with both or neither visible nothing changes. The image
    ''' itself is loaded by the combos' change handlers.
    ''' </summary>
    Private Sub FirstImg()

        Try
            ExisteImatgeCargada()

            If _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = False Then

                tscboSelImg.Text = 1
            End If
            If Not _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = True Then
                tscboSelNomImg.SelectedIndex = 0


            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' The number combo's last value equals its item count because its entries are numbered from 1,
    ''' while the name combo uses the 0-based index count minus 1.
    ''' </summary>
    Private Sub LastImg()
        Try
            ExisteImatgeCargada()
            If _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = False Then

                Dim iLast As Integer = tscboSelImg.Items.Count
                tscboSelImg.Text = iLast

            End If

            If Not _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = True Then

                Dim iupdates As Integer = tscboSelNomImg.Items.Count

                tscboSelNomImg.SelectedIndex = iupdates - 1

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub NextImg()
        Try
            ExisteImatgeCargada()
            ' With five images, ImgIndex 4 is the last one, so the move is refused; the guard
            ' applies only when there is more than one image.
            If ImgIndex + 1 >= _TotalImgCount AndAlso _TotalImgCount > 1 Then
                Exit Sub
            End If
            If _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = False Then
                ' The current number is read from the combo text and incremented, and the new text
                ' then triggers navigation.
                Dim iUpdate As Integer = CStr(CInt(tscboSelImg.ComboBox.Text) + 1)
                tscboSelImg.Text = iUpdate
            Else


                If Not _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = True Then

                    Dim iupdates As Integer = CStr(tscboSelNomImg.SelectedIndex + 1)
                    tscboSelNomImg.SelectedIndex = iupdates


                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub PreviousImg()
        Try
            ExisteImatgeCargada()
            ' ImgIndex 0 is the first image, so there is nothing before it.
            If ImgIndex <= 0 Then
                Exit Sub
            End If

            If _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = False Then
                Dim iUpdate As Integer = CStr(CInt(tscboSelImg.ComboBox.Text) - 1)
                tscboSelImg.Text = iUpdate

            End If

            If Not _botonera.visibletsbNaCombo = True AndAlso _botonera.visibletsbNaNomImgCombo = True Then
                Dim iupdates As Integer = CStr(tscboSelNomImg.SelectedIndex - 1)
                tscboSelNomImg.SelectedIndex = iupdates


            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' These toolbar handlers call the routines directly, whose own Try blocks rethrow any error.
    ''' </summary>
    Private Sub tsbPrimera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrimera.Click
        FirstImg()
    End Sub

    Private Sub tsbAnterio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAnterior.Click
        PreviousImg()
    End Sub

    Private Sub tsbSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSiguiente.Click
        NextImg()
    End Sub

    Private Sub tsbUltima_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbUltima.Click
        LastImg()
    End Sub


#End Region
#Region "SeleccionarTif"
    ''' <summary>
    ''' ValidarCombo gates the load. If the picture box is still empty after the image is handed to
    ''' _vwr and the resolution computed, NeedImage is raised only when _LoadByEvent is set; any
    ''' exception sends the index to _mgr.LoadThreading instead.
    ''' </summary>
    Private Sub SeleccionarImg(ByVal index As Integer)
        If Not ValidarCombo() Then
            Exit Sub
        End If


        Try

            _vwr.Img = _mgr.GetImg(index)
            CalculaResolucionImg()

            If pbImage.Image Is Nothing Then

                If _LoadByEvent = True Then

                    RaiseEvent NeedImage(index)

                End If
            End If
        Catch ex As Exception
            _mgr.LoadThreading(index)

        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Disables the TIFF page buttons and the four image buttons together.
    ''' </summary>
    Private Sub DesHabilitarNav()
        tsbTifAnt.Enabled = False
        tsbTifPost.Enabled = False

        tsbPrimera.Enabled = False
        tsbAnterior.Enabled = False
        tsbSiguiente.Enabled = False
        tsbUltima.Enabled = False
    End Sub

    Private Sub tscboSelImg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscboSelImg.SelectedIndexChanged
        ' A hidden number combo doesn't navigate, so text set on it while hidden loads nothing.
        If Not tscboSelImg.Visible Then
            Exit Sub
        End If

        ImgNavigation()
    End Sub

    Private Sub tscboSelImg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscboSelImg.TextChanged

        ' Acts only when the name combo is shown, and skips ImgNavigation when both combos already
        ' point at the same entry.
        If tscboSelNomImg.Visible = True Then
            If Not tscboSelNomImg.SelectedIndex = tscboSelImg.SelectedIndex Then
                ImgNavigation()
            End If
        End If


    End Sub

    Private Sub tscboSelNomImg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscboSelNomImg.SelectedIndexChanged
        ' The name combo's 0-based index becomes the number combo's 1-based text; index 0 gives
        ' "1", and that text change reaches the handler above.
        tscboSelImg.Text = CStr(tscboSelNomImg.SelectedIndex + 1)

    End Sub


End Class
