' Builds a PDF in memory with one page per scanned image, and can lay word text or word boxes over
' each page at positions given in image pixels. A caller first runs InicialitzarPDF, which creates
' the document, writer, content bytes, page labels and the two layers. It then calls one Insertar
' method per page, and finally FinalitzarPDF, which writes the labels and closes the document,
' after which PdfOnMemory holds the file. Each insert method sets the resolution fields before
' calling the private InsertarImatge, which loads the picture into imgItext, sizes it and starts
' the page; the caller then positions and draws imgItext. Word boxes and font sizes are converted
' from pixels to points at 72 / dpi, and each word is stretched horizontally to fill its box.
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class SytaRioCrea

    ''' <summary>
    ''' Both build a plain PDF; HASH_IMAGENES names the image pages that carry the fingerprint text.
    ''' </summary>
    Public Enum eTipoPDF
        PDF = 0
        HASH_IMAGENES = 1
    End Enum

    ''' <summary>
    ''' Selects the font in TipusITamanyFont; any value outside these five falls back to Times
    ''' Roman.
    ''' </summary>
    Enum eTipofuente
        ARIAL = 0
        COURIER = 1
        HELVETICA = 2
        TIMES_ROMAN = 3
        SYMBOL = 4
    End Enum

    ''' <summary>
    ''' Session state that InicialitzarPDF sets and every insert call shares; none of it is usable
    ''' before that call.
    ''' </summary>
    Private docPdf As Document
    ''' <summary>
    ''' DirectContent is painted above the page content, so the image and anything drawn after it
    ''' sit on top.
    ''' </summary>
    Private CBPdf As PdfContentByte
    ''' <summary>
    ''' DirectContentUnder is painted beneath DirectContent, so text placed here stays under the
    ''' image.
    ''' </summary>
    Private CBPdfUnder As PdfContentByte
    Private imatgeMS As System.IO.MemoryStream
    Private pdfMS As System.IO.MemoryStream
    Private imatgeMemStr() As System.IO.MemoryStream
    ''' <summary>
    ''' Set per page by the public insert methods; InsertarImatge and InsertarText read the
    ''' resolution from here rather than from their arguments.
    ''' </summary>
    Private imgSDW As System.Drawing.Image
    Private imgItext As iTextSharp.text.Image
    Private ImgDpiVt As Int32
    Private ImgDpiHz As Int32
    ''' <summary>
    ''' Only the public InsertarImatgeIText sets these, so later pages keep the last values it
    ''' stored; InsertarText compares word boxes against them.
    ''' </summary>
    Private ImgHeight As Int32
    Private ImgWidth As Int32
    Private font As BaseFont = Nothing
    Private TextLayer As PdfLayer
    Private ImgLayer As PdfLayer

    Private wtr As PdfWriter
    Private pageLabels As PdfPageLabels
    ''' <summary>
    ''' Page index handed to the next AddPageLabel; it starts at 1 and advances only when a label is
    ''' given.
    ''' </summary>
    Private iPageLabels As Int32
    Private inom As Integer = 0

    ''' <summary>
    ''' Skips each property whose string is empty or Nothing, since Len returns 0 for both; the
    ''' Aplicacion value becomes the PDF creator.
    ''' </summary>
    Private Sub AfegirPropertiesDoc(ByVal esPdfa As Boolean, ByVal autor As String, ByVal Titulo As String, ByVal Asunto As String, ByVal PalabrasClave As String, ByVal Creador As String)

        If Len(autor) > 0 Then
            docPdf.AddAuthor(autor)
        End If
        If Len(Titulo) > 0 Then
            docPdf.AddTitle(Titulo)
        End If
        If Len(Asunto) > 0 Then
            docPdf.AddSubject(Asunto)
        End If
        If Len(PalabrasClave) > 0 Then
            docPdf.AddKeywords(PalabrasClave)
        End If
        If Len(Creador) > 0 Then
            docPdf.AddCreator(Creador)
        End If

    End Sub

    ''' <summary>
    ''' Adds an output intent to the catalog: a dictionary naming the sRGB condition, with the ICC
    ''' profile from resources written as an indirect object and its Alternate entry removed. It is
    ''' called only after docPdf.Open().
    ''' </summary>
    Private Sub CreaPDFA(ByVal wrt As PdfWriter)

        Dim ccICC As PdfICCBased
        Dim colorProfile As IccProfile
        Dim intentDictionary As PdfDictionary = New PdfDictionary(PdfName.OUTPUTINTENT)

        intentDictionary.Put(PdfName.OUTPUTCONDITIONIDENTIFIER, New PdfString("sRGB IEC61966-2.1"))
        intentDictionary.Put(PdfName.INFO, New PdfString("sRGB IEC61966-2.1"))
        intentDictionary.Put(PdfName.S, PdfName.GtsPdfa1)
        colorProfile = IccProfile.GetInstance(My.Resources.srgb)
        ccICC = New PdfICCBased(colorProfile)
        ccICC.Remove(PdfName.ALTERNATE)
        intentDictionary.Put(PdfName.DESTOUTPUTPROFILE, wrt.AddToBody(ccICC).IndirectReference)
        wrt.ExtraCatalog.Put(PdfName.OUTPUTINTENTS, New PdfArray(intentDictionary))

    End Sub

    ''' <summary>
    ''' The form 010 and 054 call. Neither type is PDF/A, whose conformance forbids the layers this
    ''' class draws in; datosAdicionales is taken for the callers' form and read by nothing.
    ''' </summary>
    Public Function InicialitzarPDF(ByVal tipoPDF As eTipoPDF, ByVal Autor As String, ByVal Titulo As String, ByVal Asunto As String, ByVal PalabrasClave As String, ByVal Aplicacion As String, ByVal datosAdicionales As Object) As Int32
        Return InicialitzarPDF(False, Autor, Titulo, Asunto, PalabrasClave, Aplicacion)
    End Function

    ''' <summary>
    ''' Returns 0 on success and otherwise rethrows. It must run before any insert call and only
    ''' once per output, because it replaces the stream, document and writer.
    ''' </summary>
    Public Function InicialitzarPDF(ByVal esPDFA As Boolean, ByVal Autor As String, ByVal Titulo As String, ByVal Asunto As String, ByVal PalabrasClave As String, ByVal Aplicacion As String) As Int32

        Try
            pdfMS = New System.IO.MemoryStream
            docPdf = New Document
            ' The writer is attached before Open so that everything the document produces goes to
            ' pdfMS.
            wtr = PdfWriter.GetInstance(docPdf, pdfMS)
            wtr.SetFullCompression()
            AfegirPropertiesDoc(esPDFA, Autor, Titulo, Asunto, PalabrasClave, Aplicacion)
            ' The conformance level is set before Open, while the output intent is added after
            ' Open in CreaPDFA.
            If esPDFA Then
                wtr.PDFXConformance = 3
            End If
            docPdf.Open()
            If esPDFA Then
                CreaPDFA(wtr)
            End If
            CBPdf = wtr.DirectContent
            CBPdfUnder = wtr.DirectContentUnder
            pageLabels = New PdfPageLabels
            iPageLabels = 1
            ' Both layers are created once and reused on every page; each page draws its image
            ' inside ImgLayer.
            ImgLayer = New PdfLayer("Img", wtr)
            TextLayer = New PdfLayer("Texto", wtr)
            Return 0
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' One page holding only the image, sized as InsertarImatgeIText sizes it.
    ''' </summary>
    Public Function InsertarImatge(ByVal imatgeMemStr As System.IO.MemoryStream, Optional ByVal dimensionsPagina As eTamanoPagina = eTamanoPagina.TamanoImg, Optional ByVal prefixeEtiqueta As String = "", Optional ByVal etiquetaImatge As String = "") As Integer
        Return InsertarImatgeIText(imatgeMemStr, Nothing, dimensionsPagina, prefixeEtiqueta, etiquetaImatge)
    End Function

    ''' <summary>
    ''' Draws one page: it reads dpi and pixel size from the image, starts a page sized by
    ''' InsertarImatge, optionally adds a page label, puts the words in TextLayer under the image,
    ''' then draws the image in ImgLayer at the origin. Returns 0; any failure is rethrown after the
    ''' temporary image is disposed.
    ''' </summary>
    Public Function InsertarImatgeIText(ByVal imatgeMemStr As System.IO.MemoryStream, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion), Optional ByVal dimensionsPagina As eTamanoPagina = eTamanoPagina.TamanoImg, Optional ByVal prefixeEtiqueta As String = "", Optional ByVal etiquetaImatge As String = "") As Integer

        Try

            ' The resolution must be known before InsertarImatge, which sizes the page from it.
            ' Reading the stream here does not affect that call, because MemoryStream.ToArray
            ' returns the whole buffer whatever the position.
            imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
            ImgDpiVt = imgSDW.VerticalResolution
            ImgDpiHz = imgSDW.HorizontalResolution
            ImgHeight = imgSDW.Height
            ImgWidth = imgSDW.Width

            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)

            If Len(etiquetaImatge) > 0 Then
                ' The label goes on page iPageLabels, which counts labelled pages only, so a label
                ' lands on its own page only if every earlier page was labelled too.
                pageLabels.AddPageLabel(iPageLabels, 5, prefixeEtiqueta & etiquetaImatge)
                iPageLabels += 1
            End If

            If Not llistaParaules Is Nothing Then
                ' The words go to the under-content, so the image drawn at 148 covers them on the
                ' page.
                CBPdfUnder.BeginLayer(TextLayer)
                InsertarText(CBPdfUnder, llistaParaules)
                CBPdfUnder.EndLayer()
            End If

            ' (0,0) is the bottom-left corner of the PDF page. On a TamanoImg page the image fills
            ' the page exactly, because both were sized at 72 / dpi.
            imgItext.SetAbsolutePosition(0, 0)
            CBPdf.BeginLayer(ImgLayer)
            CBPdf.AddImage(imgItext, False)
            CBPdf.EndLayer()

            ' Hides both layers from the viewer's layer panel; this is set again after each page.
            TextLayer.OnPanel = False
            ImgLayer.OnPanel = False

            Return 0

        Catch ex As Exception
            Throw
        Finally
            If Not imgSDW Is Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If

            GC.Collect()
        End Try

    End Function

    ''' <summary>
    ''' Same page sequence as InsertarImatgeIText, but the dpi comes from the arguments instead of
    ''' the image. The words are written into DirectContent before the image, so the image, drawn
    ''' later in the same stream, paints over them.
    ''' </summary>
    Public Function InsertarImatgeJpg2000IText(ByVal imatgeMemStr As System.IO.MemoryStream, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion), ByVal dimensionsPagina As eTamanoPagina, ByVal resolucioPantalla As Boolean, ByVal xResolution As Int32, ByVal yResolution As Int32,
                                                 ByVal prefixeEtiqueta As String, ByVal etiquetaImatge As String) As Integer

        Try

            ' Unless the page is MidaPagina, both resolutions must be nonzero; otherwise the
            ' method throws before it touches the document.
            If dimensionsPagina <> eTamanoPagina.MidaPagina Then
                If xResolution = 0 Or yResolution = 0 Then
                    Throw New Exception("Si la imatge s'ha de passar a resolució de pantalla és necessari la resolucio horitzontal i vertical")
                End If
            End If

            ImgDpiVt = yResolution
            ImgDpiHz = xResolution

            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)

            If Not llistaParaules Is Nothing Then
                CBPdf.BeginLayer(TextLayer)
                InsertarText(CBPdf, llistaParaules)
                CBPdf.EndLayer()
            End If

            If Len(etiquetaImatge) > 0 Then
                pageLabels.AddPageLabel(iPageLabels, 5, prefixeEtiqueta & etiquetaImatge)
                iPageLabels += 1
            End If

            imgItext.SetAbsolutePosition(0, 0)
            CBPdf.BeginLayer(ImgLayer)
            CBPdf.AddImage(imgItext, False)
            CBPdf.EndLayer()

            TextLayer.OnPanel = False
            ImgLayer.OnPanel = False

            Return 0

        Catch ex As Exception
            Throw
        Finally
            If Not imgSDW Is Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If

            GC.Collect()
        End Try


    End Function

    ''' <summary>
    ''' Draws the image with no layer, then strokes an outline around every word box; llistaParaules
    ''' must not be Nothing, because the loop in InsertarRectangles reads it directly.
    ''' </summary>
    Public Function InsertarImatgeIRectangles(ByVal imatgeMemStr As System.IO.MemoryStream, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion), ByVal dimensionsPagina As eTamanoPagina, ByVal prefixeEtiqueta As String, ByVal etiquetaImatge As String) As Integer

        Try

            imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
            ImgDpiVt = imgSDW.VerticalResolution
            ImgDpiHz = imgSDW.HorizontalResolution

            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)
            imgItext.SetAbsolutePosition(0, 0)
            CBPdf.AddImage(imgItext, False)

            InsertarRectangles(CBPdf, llistaParaules)

            If Len(etiquetaImatge) > 0 Then
                pageLabels.AddPageLabel(iPageLabels, 5, prefixeEtiqueta & etiquetaImatge)
                iPageLabels += 1
            End If

            Return 0

        Catch ex As Exception
            Throw
        Finally
            If Not imgSDW Is Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If

            GC.Collect()
        End Try


    End Function

    ''' <summary>
    ''' Draws the image, then writes each word and strokes its box on top of it, all in
    ''' DirectContent and outside the layers.
    ''' </summary>
    Public Function InsertarImatgeITexteIRectangles(ByVal imatgeMemStr As System.IO.MemoryStream, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion), ByVal dimensionsPagina As eTamanoPagina, ByVal prefixeEtiqueta As String, ByVal etiquetaImatge As String) As Integer

        Try

            imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
            ImgDpiVt = imgSDW.VerticalResolution
            ImgDpiHz = imgSDW.HorizontalResolution

            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)
            imgItext.SetAbsolutePosition(0, 0)
            CBPdf.AddImage(imgItext, False)

            InsertarText(CBPdf, llistaParaules)
            InsertarRectangles(CBPdf, llistaParaules)

            If Len(etiquetaImatge) > 0 Then
                pageLabels.AddPageLabel(iPageLabels, 5, prefixeEtiqueta & etiquetaImatge)
                iPageLabels += 1
            End If

            Return 0

        Catch ex As Exception
            Throw
        Finally
            If Not imgSDW Is Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If

            GC.Collect()
        End Try


    End Function

    ''' <summary>
    ''' Adds words to the page that is current now, using the given image only for its dpi; no page
    ''' is started and no image is drawn.
    ''' </summary>
    Public Function InsertarText(ByVal imatgeMemStr As System.IO.MemoryStream, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion), ByVal dimensionsPagina As eTamanoPagina, ByVal prefixeEtiqueta As String, ByVal etiquetaImatge As String) As Integer

        Try

            imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
            ImgDpiVt = imgSDW.VerticalResolution
            ImgDpiHz = imgSDW.HorizontalResolution

            InsertarText(CBPdf, llistaParaules)

            If Len(etiquetaImatge) > 0 Then
                pageLabels.AddPageLabel(iPageLabels, 5, prefixeEtiqueta & etiquetaImatge)
                iPageLabels += 1
            End If

            Return 0

        Catch ex As Exception
            Throw
        Finally
            If Not imgSDW Is Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If

            GC.Collect()
        End Try


    End Function

    ''' <summary>
    ''' The labels are handed to the writer before Close because Close writes the catalog. After
    ''' this call PdfOnMemory holds the finished file, and MemoryStream.ToArray still works on it
    ''' even if the stream has been closed.
    ''' </summary>
    Public Function FinalitzarPDF() As Integer

        wtr.PageLabels = pageLabels
        docPdf.Close()

    End Function

    Public ReadOnly Property PdfOnMemory() As System.IO.MemoryStream
        Get
            Return pdfMS
        End Get
    End Property


#Region "Textes"

    ''' <summary>
    ''' Lowers the size one point at a time until the measured height fits the box or 75 steps have
    ''' run. For example, a box 10 points tall and a size whose height is 14 keep shrinking until
    ''' the height is 10 or less. On an exception it returns the size reached so far.
    ''' </summary>
    Private Function TamanoFuenteDisminuir(ByVal fuente As BaseFont, ByVal AlturaFont As Int32, ByVal tamanoFuente As Int32, ByVal AlturaRect As Int32) As Int32

        Dim intentos As Int32 = 0

        Try
            While ((AlturaFont > AlturaRect) AndAlso (intentos < 75))
                tamanoFuente -= 1
                ' Height is ascent minus descent (the descent is negative) of a sample with tall
                ' capitals and descenders, truncated to an integer.
                AlturaFont = fuente.GetAscentPoint("QWTqgjp", tamanoFuente) - fuente.GetDescentPoint("QWTqgjp", tamanoFuente)
                intentos += 1
            End While
            If tamanoFuente = 0 Then
                tamanoFuente = 1
            End If
        Catch ex As Exception
            Return tamanoFuente
        End Try
        Return tamanoFuente

    End Function

    ''' <summary>
    ''' Mirror of TamanoFuenteDisminuir: it raises the size until the height reaches or passes the
    ''' box height, so the result can be one step taller than the box.
    ''' </summary>
    Private Function TamanoFuenteAumentar(ByVal fuente As BaseFont, ByVal AlturaFont As Int32, ByVal tamanoFuente As Int32, ByVal AlturaRect As Int32) As Int32

        Dim intentos As Int32 = 0

        Try
            While ((AlturaFont < AlturaRect) AndAlso (intentos < 75))
                tamanoFuente += 1
                AlturaFont = fuente.GetAscentPoint("QWTqgjp", tamanoFuente) - fuente.GetDescentPoint("QWTqgjp", tamanoFuente)
                intentos += 1
            End While
            If tamanoFuente = 0 Then
                tamanoFuente = 1
            End If
        Catch ex As Exception
            Return tamanoFuente
        End Try
        Return tamanoFuente

    End Function

    ''' <summary>
    ''' Converts the pixel box to points (X / dpi * 72), then strokes its four edges as separate
    ''' segments with one Stroke.
    ''' </summary>
    Private Function AfegirRectangle(ByRef cb As PdfContentByte, ByVal rect As System.Drawing.Rectangle) As Integer

        Try
            ' Transformem a punts pdf

            rect.X = rect.X / ImgDpiHz * 72
            rect.Y = rect.Y / ImgDpiVt * 72
            rect.Width = (rect.Width * 72) / ImgDpiHz
            rect.Height = (rect.Height * 72) / ImgDpiVt

            cb.MoveTo(rect.Left, rect.Top)
            cb.LineTo(rect.Left, rect.Bottom)
            cb.MoveTo(rect.Left, rect.Top)
            cb.LineTo(rect.Right, rect.Top)
            cb.MoveTo(rect.Right, rect.Bottom)
            cb.LineTo(rect.Left, rect.Bottom)
            cb.MoveTo(rect.Right, rect.Bottom)
            cb.LineTo(rect.Right, rect.Top)
            cb.Stroke()

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Coordinates are used as given, with no pixel-to-point conversion.
    ''' </summary>
    Private Function AfegirLinia(ByVal cb As PdfContentByte, ByVal puntIni As System.Drawing.Point, ByVal puntFi As System.Drawing.Point) As Integer

        Try

            cb.MoveTo(puntIni.X, puntIni.Y)
            cb.LineTo(puntFi.X, puntFi.Y)
            cb.Stroke()

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function ObtenirFontARIAL() As BaseFont
        ' Loads the TrueType file from the Windows fonts folder with Identity-H encoding and
        ' embeds it; the other four are built-in Type 1 fonts with CP1250 encoding and are not
        ' embedded.
        Return BaseFont.CreateFont("C:\WINDOWS\Fonts\ARIAL.TTF", BaseFont.IDENTITY_H, True)
    End Function

    Private Function ObtenirFontCOURIER() As BaseFont
        Return BaseFont.CreateFont(BaseFont.COURIER, BaseFont.CP1250, False)
    End Function

    Private Function ObtenirFontHELVETICA() As BaseFont
        Return BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1250, False)
    End Function

    Private Function ObtenirFontSYMBOL() As BaseFont
        Return BaseFont.CreateFont(BaseFont.SYMBOL, BaseFont.CP1250, False)
    End Function


    Private Function ObtenirFontTIMES_ROMAN() As BaseFont
        Return BaseFont.CreateFont(BaseFont.TIMES_ROMAN, BaseFont.CP1250, False)
    End Function

    Private Function TipusITamanyFont(ByVal TipusFont As eTipofuente) As BaseFont

        Select Case TipusFont
            Case eTipofuente.ARIAL
                Return ObtenirFontARIAL()
            Case eTipofuente.COURIER
                Return ObtenirFontCOURIER()
            Case eTipofuente.HELVETICA
                Return ObtenirFontHELVETICA()
            Case eTipofuente.SYMBOL
                Return ObtenirFontSYMBOL()
            Case eTipofuente.TIMES_ROMAN
                Return ObtenirFontTIMES_ROMAN()
            Case Else
                Return ObtenirFontTIMES_ROMAN()
        End Select

    End Function

#End Region

#Region "Funcions privades"

    ''' <summary>
    ''' Starts a page for the image and writes the words into DirectContent, but does not draw the
    ''' image itself.
    ''' </summary>
    Private Sub InsertarImatgeIText(ByVal imatge As System.IO.MemoryStream, ByVal dimensionsPagina As eTamanoPagina, ByVal textePosicio As System.Collections.Generic.List(Of Estructuras.TextoPosicion))

        Try

            InsertarImatge(docPdf, CBPdf, imatge, dimensionsPagina)

            InsertarText(CBPdf, textePosicio)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the image into the shared imgItext and starts a new page for it; the caller must set
    ''' ImgDpiHz and ImgDpiVt first and then position and add imgItext.
    ''' </summary>
    Private Function InsertarImatge(ByRef pdfDoc As Document, ByRef cb As PdfContentByte, ByVal imatgeMemStr As System.IO.MemoryStream, ByVal dimensionsPag As eTamanoPagina) As Integer

        Dim ret As Integer

        Try

            Try
                ' If iText cannot parse the bytes, the image is decoded with System.Drawing and
                ' converted through Utils.ImatgeIText.
                imgItext = iTextSharp.text.Image.GetInstance(imatgeMemStr.ToArray())
            Catch ex As Exception
                Dim imgSolucionaErrorIText As System.Drawing.Image = System.Drawing.Image.FromStream(imatgeMemStr)
                imgItext = Utils.ImatgeIText(imgSolucionaErrorIText)
                imgSolucionaErrorIText.Dispose()
            End Try


            If dimensionsPag = eTamanoPagina.A3 Then
                imgItext.ScaleToFit(PageSize.A3.Width, PageSize.A3.Height)
                ret = docPdf.SetPageSize(PageSize.A3)
            ElseIf dimensionsPag = eTamanoPagina.A4 Then
                imgItext.ScaleToFit(PageSize.A4.Width, PageSize.A4.Height)
                ret = docPdf.SetPageSize(PageSize.A4)
            Else
                Dim rct1 As iTextSharp.text.Rectangle
                If ImgDpiHz > 0 AndAlso ImgDpiVt > 0 Then
                    ' The page size is the image's pixels at 72 / dpi: 2480 x 3508 px at 300 dpi
                    ' gives 595.2 x 841.92 points. Without a resolution, one pixel counts as one
                    ' point.
                    rct1 = New iTextSharp.text.Rectangle(imgItext.Width / ImgDpiHz * 72, imgItext.Height / ImgDpiVt * 72)
                Else
                    rct1 = New iTextSharp.text.Rectangle(imgItext.Width, imgItext.Height)
                End If
                ret = pdfDoc.SetPageSize(rct1)
            End If

            ' SetPageSize applies to the next page, so NewPage must follow it for the new size to
            ' take effect.
            pdfDoc.NewPage()
            ' ScaleToFit sets an absolute size, so this call decides the final size at 72 / dpi
            ' points per pixel; on an A3 or A4 page, no larger than the page.
            Dim maxAmple As Single = Single.MaxValue
            Dim maxAlt As Single = Single.MaxValue
            If dimensionsPag = eTamanoPagina.A3 OrElse dimensionsPag = eTamanoPagina.A4 Then
                maxAmple = pdfDoc.PageSize.Width
                maxAlt = pdfDoc.PageSize.Height
            End If
            If ImgDpiHz > 0 AndAlso ImgDpiVt > 0 Then
                imgItext.ScaleToFit(Math.Min(imgItext.Width / ImgDpiHz * 72, maxAmple), Math.Min(imgItext.Height / ImgDpiVt * 72, maxAlt))
            Else
                imgItext.ScaleToFit(Math.Min(imgItext.Width, maxAmple), Math.Min(imgItext.Height, maxAlt))
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each non-blank word it converts the box to points, fits the font size to the box height,
    ''' measures the text width, and writes it with horizontal scaling so it fills the box width.
    ''' Words that fail the bounds or width checks are skipped.
    ''' </summary>
    Private Function InsertarText(ByRef cb As PdfContentByte, ByVal textePosicio As System.Collections.Generic.List(Of Estructuras.TextoPosicion)) As Integer

        Try

            '' Transformem a punts pdf
            Dim libreria As BaseFont
            Dim text As String = String.Empty
            Dim tamanoFuente As Int32 = 1
            Dim textElevacion As Int32 = 0
            Dim puntPdf As System.Drawing.Rectangle
            ' Rectangle fields are integers, so every pixel-to-point result below is rounded.
            puntPdf.X = 0 : puntPdf.Y = 0 : puntPdf.Width = 0 : puntPdf.Height = 0
            Dim textEscribir, textVisible As Boolean

            If Not textePosicio Is Nothing Then

                For Each evneniaText As Estructuras.TextoPosicion In textePosicio

                    text = evneniaText.Text
                    puntPdf = evneniaText.Rect
                    tamanoFuente = evneniaText.FuenteTamano
                    textEscribir = evneniaText.textEscribir
                    textVisible = evneniaText.TextVisible
                    textElevacion = evneniaText.TextElevacion

                    If Len(Trim(text)) > 0 Then

                        libreria = Me.TipusITamanyFont(evneniaText.FuenteTipo)

                        ' Example at 300 dpi: X 100 becomes 24 and width 10 becomes 2.4, rounded
                        ' to 2; without a resolution the box is used as given.
                        If ImgDpiHz > 0 AndAlso ImgDpiVt > 0 Then
                            puntPdf.X = puntPdf.X / ImgDpiHz * 72
                            puntPdf.Y = puntPdf.Y / ImgDpiVt * 72
                            puntPdf.Width = (puntPdf.Width * 72) / ImgDpiHz
                            puntPdf.Height = (puntPdf.Height * 72) / ImgDpiVt
                        End If

                        ' Floors keep the box at least 2 x 1 points, so the template and the
                        ' scaling division never get a zero size.
                        If puntPdf.Width <= 2 Then
                            puntPdf.Width = 2
                        End If
                        If puntPdf.Height <= 1 Then
                            puntPdf.Height = 1
                        End If

                        If ImgWidth > 0 AndAlso ImgHeight > 0 Then
                            ' The box, now in points, is compared with ImgWidth and ImgHeight; it
                            ' is dropped if it extends past them or starts at a negative
                            ' coordinate.
                            If (puntPdf.X + puntPdf.Width > ImgWidth OrElse puntPdf.Y + puntPdf.Height > ImgHeight) OrElse puntPdf.Y < 0 OrElse puntPdf.X < 0 Then

                                textEscribir = False

                            End If
                        End If

                        Dim alturaFont As Int32 = 0

                        ' Size 0 becomes 1 so that the font metrics below work from a real size.
                        If tamanoFuente = 0 Then
                            tamanoFuente = 1
                        End If

                        alturaFont = libreria.GetAscentPoint("QWTqgjp", tamanoFuente) - libreria.GetDescentPoint("QWTqgjp", tamanoFuente)
                        ' Shrink when the sample is taller than the box, otherwise grow; the
                        ' sample height is not recomputed afterwards.
                        If alturaFont > puntPdf.Height Then
                            tamanoFuente = TamanoFuenteDisminuir(libreria, alturaFont, tamanoFuente, puntPdf.Height)
                        Else
                            tamanoFuente = TamanoFuenteAumentar(libreria, alturaFont, tamanoFuente, puntPdf.Height)
                        End If

                        If alturaFont = 0 Then
                            alturaFont = 1
                        End If
                        If tamanoFuente = 0 Then
                            tamanoFuente = 1
                        End If

                        Dim docAux As Document
                        Dim Impressio As System.IO.MemoryStream
                        Dim buff() As Byte
                        Dim wrtr As PdfWriter
                        Dim cbaux As PdfContentByte
                        Dim tp1 As PdfTemplate
                        Dim largoTexto, altoTexto As Int32

                        ' A throwaway document is created only to obtain a template that can
                        ' measure the string width with this font and size.
                        docAux = New Document

                        Impressio = New System.IO.MemoryStream
                        ' Writing one byte and then truncating leaves the stream empty before the
                        ' writer attaches to it.
                        Dim buffAux(0) As Byte
                        buffAux(0) = 0
                        buff = buffAux
                        Impressio.Write(buff, 0, buff.Length)
                        Impressio.SetLength(0)
                        wrtr = PdfWriter.GetInstance(docAux, Impressio)
                        docAux.Open()

                        cbaux = wrtr.DirectContent
                        tp1 = cbaux.CreateTemplate(puntPdf.Width, puntPdf.Height)
                        tp1.SetTextRenderingMode(3)
                        tp1.SetFontAndSize(libreria, tamanoFuente)
                        ' The width includes kerning, matching ShowTextKerned below, so the
                        ' measurement and the drawn text agree.
                        largoTexto = tp1.GetEffectiveStringWidth(text, True)
                        altoTexto = tp1.Height

                        ' The template height equals the box height, so in practice this drops
                        ' text that is more than 50 points wider than its box.
                        If altoTexto > puntPdf.Height OrElse largoTexto > (puntPdf.Width + 50) Then
                            textEscribir = False
                        End If

                        If textEscribir Then

                            Dim factor As Double

                            If largoTexto = 0 Then
                                factor = 1
                            Else
                                ' The scaling is a percentage: a box 100 points wide and text 80
                                ' points wide give 125, which stretches the text to the box width.
                                factor = (puntPdf.Width / largoTexto) * 100
                            End If

                            ' Save/RestoreState keeps the scaling, rendering mode and rise from
                            ' carrying over to the next word.
                            cb.SaveState()
                            cb.BeginText()
                            ' Mode 0 fills the glyphs; mode 3 draws them invisibly, leaving the
                            ' text in the page without painting it.
                            If textVisible Then
                                cb.SetTextRenderingMode(0)
                            Else
                                cb.SetTextRenderingMode(3)
                            End If
                            cb.SetHorizontalScaling(factor)
                            If textElevacion > 0 Then
                                If ImgDpiHz > 0 AndAlso ImgDpiVt > 0 Then
                                    ' The rise is converted from pixels like the box: 30 at 300
                                    ' dpi gives 7.2, stored as 7.
                                    textElevacion = (textElevacion * 72) / ImgDpiHz
                                Else
                                    If ImgDpiHz > 0 Then textElevacion = (textElevacion / ImgDpiHz)
                                End If
                                cb.SetTextRise(textElevacion)
                            End If
                            ' Left and Top of a System.Drawing rectangle are X and Y, so the
                            ' baseline starts at the converted X, Y in PDF space, whose origin is
                            ' at the bottom-left.
                            cb.MoveText(puntPdf.Left, puntPdf.Top)
                            cb.SetFontAndSize(libreria, tamanoFuente)
                            cb.ShowTextKerned(text)
                            cb.EndText()
                            cb.RestoreState()

                            tp1 = Nothing
                            wrtr = Nothing
                            cbaux = Nothing

                        End If

                    End If

                Next

            End If

            Return 0

        Catch ex As Exception
            ' Closes the text block that may be open before the exception is passed on.
            cb.EndText()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Strokes one outline per word box in list order; the list must not be Nothing.
    ''' </summary>
    Private Function InsertarRectangles(ByRef cb As PdfContentByte, ByVal llistaParaules As System.Collections.Generic.List(Of Estructuras.TextoPosicion)) As Integer

        Try

            For Each textPos As Estructuras.TextoPosicion In llistaParaules

                InsertarRectangle(cb, textPos.Rect)

            Next

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Converts with X * 72 / dpi, which differs from InsertarText because it has no zero-dpi
    ''' guard, so the resolution fields must be nonzero. The four edges are stroked as separate
    ''' segments.
    ''' </summary>
    Private Function InsertarRectangle(ByRef cb As PdfContentByte, ByVal rect As System.Drawing.Rectangle) As Integer

        Try

            '' Transformem a punts pdf
            rect.X = (rect.X * 72) / ImgDpiHz
            rect.Y = (rect.Y * 72) / ImgDpiVt
            rect.Width = (rect.Width * 72) / ImgDpiHz
            rect.Height = (rect.Height * 72) / ImgDpiVt

            cb.MoveTo(rect.Left, rect.Top)
            cb.LineTo(rect.Left, rect.Bottom)
            cb.MoveTo(rect.Left, rect.Top)
            cb.LineTo(rect.Right, rect.Top)
            cb.MoveTo(rect.Right, rect.Bottom)
            cb.LineTo(rect.Left, rect.Bottom)
            cb.MoveTo(rect.Right, rect.Bottom)
            cb.LineTo(rect.Right, rect.Top)
            cb.Stroke()

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
