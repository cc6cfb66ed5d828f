' Uses iTextSharp to count a PDF's pages, give a page's size in pixels at a given resolution,
' measure text in a standard PDF font, and replace one page of a PDF with an image. The
' replacement runs SubstituirPagina, then InsertarImatgeJpg2000IText, then InsertarImatge: the
' image becomes a one-page PDF in the shared pdfMS stream, which is read back and spliced into a
' page-by-page copy of the input. ImgDpiHz must be set before InsertarImatge runs, because it
' turns pixels into points. Text measuring relies on ConstruirFont filling the shared bf first.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Utils

    Private wtr As PdfWriter
    ''' <summary>
    ''' Shared by every instance: InsertarImatgeJpg2000IText replaces it with a new stream on each
    ''' call, and SubstituirPagina reads the one-page image PDF back from it.
    ''' </summary>
    Private Shared pdfMS As MemoryStream
    Private docPdf As Document
    Private CBPdf As PdfContentByte
    Private imgSDW As System.Drawing.Image
    Private imgItext As iTextSharp.text.Image
    ''' <summary>
    ''' Pixels per inch of the image being inserted, set by SubstituirPagina; 0 makes InsertarImatge
    ''' treat one pixel as one PDF point.
    ''' </summary>
    Private ImgDpiHz As Integer


#Region " PROPIEDADES "
    Public Enum eTipusCompressioImatge
        DCTDecode = 0
        FlateDecode = 1
        CCITTFaxDecode = 2
    End Enum

    Public Enum eTipusFont
        Courier = 0
        Arial = 1
        TimesNewRoman = 2
    End Enum
#End Region


#Region " CONSTRUCTORS "


#End Region

#Region " IMPLEMENTAIONS INTERFACES "

#End Region

#Region " METODES PUBLICS "

    ''' <summary>
    ''' Wraps the bytes in a RandomAccessFileOrArray and opens them with a PdfReader with no
    ''' password; any parse failure is rethrown unchanged.
    ''' </summary>
    Public Function ObtenirNumeroPagines(ByVal PdfIn As Byte()) As Integer

        Dim NPages As Integer

        Try
            Dim File As RandomAccessFileOrArray = Nothing
            Dim Reader As PdfReader = Nothing

            File = New RandomAccessFileOrArray(PdfIn)
            Reader = New PdfReader(File, Nothing)

            NPages = Reader.NumberOfPages

        Catch ex As Exception
            Throw
        End Try

        Return NPages

    End Function

    ''' <summary>
    ''' NumPagina is 1-based, as in iText; the imported page's size, including rotation, is
    ''' converted from points to pixels.
    ''' </summary>
    Public Shared Function ObtenirAmpleAltPagina(ByVal PdfIn As Byte(), _
                                        ByVal NumPagina As Integer, _
                                        ByVal ResolucioIMG As Integer) As Size


        Try
            Dim File As RandomAccessFileOrArray = Nothing
            Dim Reader As PdfReader = Nothing

            File = New RandomAccessFileOrArray(PdfIn)
            Reader = New PdfReader(File, Nothing)

            Dim Doc As Document
            Doc = New Document(Reader.GetPageSizeWithRotation(NumPagina))

            Dim writer As PdfCopy
            writer = New PdfCopy(Doc, pdfMS)


            Dim page As PdfImportedPage

            page = writer.GetImportedPage(Reader, NumPagina)

            Dim Sz As Size

            ' Pixels are points times dots per inch over 72; for example, a 595-point width at 150
            ' dpi gives 595 * 150 / 72 = 1239.6, stored as 1240 in the integer Size.
            Sz.Height = page.Height * ResolucioIMG / 72
            Sz.Width = page.Width * ResolucioIMG / 72

            Return Sz

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' The result is in PDF points at size Mida: the width is the kerned string width, and the
    ''' height is the font's ascent.
    ''' </summary>
    Public Shared Function ObtenirLongitudText(ByVal Font As eTipusFont, _
                                               ByVal Mida As Integer, _
                                               ByVal textEsNegreta As Boolean, _
                                               ByVal Text As String, _
                                               ByVal ResolucioIMG As Integer) As Size

        Dim alt As Integer
        Dim ample As Integer

        Dim PdfContent As PdfContentByte
        Dim tempBytes(0) As Byte
        tempBytes(0) = 0
        Dim tempMS As MemoryStream
        Try

            ' Fills the shared bf, which SetFontAndSize and GetAscentPoint below read.
            ConstruirFont(Font, textEsNegreta)

            ' A throwaway document on an in-memory stream exists only to supply a content byte
            ' with a template to measure against; nothing is drawn on it.
            Dim tempDoc As New Document()
            tempMS = New MemoryStream
            tempMS.Write(tempBytes, 0, tempBytes.Length)
            tempMS.SetLength(0)
            Dim tempWriter As PdfWriter = PdfWriter.GetInstance(tempDoc, tempMS)

            tempDoc.Open()

            PdfContent = tempWriter.DirectContent

            Dim pdfTemplate As PdfTemplate = PdfContent.CreateTemplate(0, 0)

            pdfTemplate.SetTextRenderingMode(PdfContentByte.TEXT_RENDER_MODE_INVISIBLE)
            pdfTemplate.SetFontAndSize(bf, Mida)

            ' With True, kerning pairs are included in the width, which is rounded to an integer.
            ample = pdfTemplate.GetEffectiveStringWidth(Text, True)
            alt = pdfTemplate.Height

            ' This replaces the template height; the ascent of the sample string sets the returned
            ' height, so descenders below the baseline are not counted.
            alt = bf.GetAscentPoint("QWTqgjp", Mida)

            Dim Sz As New Size(ample, alt)

            Return Sz
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


#Region " METODES PRIVATS "
    ''' <summary>
    ''' Written by ConstruirFont and read by ObtenirLongitudText; being shared, the most recent call
    ''' sets the font for every caller.
    ''' </summary>
    Private Shared bf As BaseFont = Nothing

    ''' <summary>
    ''' Maps each choice to one of the standard PDF Type 1 fonts, Arial to Helvetica, with Cp1252
    ''' encoding and no embedding; a value outside the three cases leaves bf as it was.
    ''' </summary>
    Private Shared Sub ConstruirFont(ByVal FontText As eTipusFont, ByVal textEsNegreta As Boolean)

        Select Case FontText
            Case Utils.eTipusFont.Arial
                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Helvetica-Bold", "Cp1252", BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Helvetica", "Cp1252", BaseFont.NOT_EMBEDDED)
                End If

            Case Utils.eTipusFont.Courier
                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Courier-Bold", "Cp1252", BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Courier", "Cp1252", BaseFont.NOT_EMBEDDED)
                End If

            Case Utils.eTipusFont.TimesNewRoman
                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Times-Bold", "Cp1252", BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Times-Roman", "Cp1252", BaseFont.NOT_EMBEDDED)
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Produces in pdfMS a one-page PDF holding the image, with full compression turned on.
    ''' </summary>
    Private Function InsertarImatgeJpg2000IText(ByVal imatgeMemStr As MemoryStream, _
                                                ByVal dimensionsPagina As eTamanoPagina, _
                                                ByVal xResolution As Integer, _
                                                ByVal yResolution As Integer) As Integer


        Try
            pdfMS = New MemoryStream

            docPdf = New Document
            wtr = PdfWriter.GetInstance(docPdf, pdfMS)

            wtr.SetFullCompression()

            docPdf.Open()

            CBPdf = wtr.DirectContent

            ' Any size other than A4 is derived from the image, so both resolutions must be
            ' non-zero.
            If dimensionsPagina <> eTamanoPagina.A4 Then
                If xResolution = 0 OrElse yResolution = 0 Then
                    Throw New Exception("Si la imatge s'ha de passar a resolució de pantalla és necessari la resolucio horitzontal i vertical")
                End If
            End If

            Try
                imgItext = iTextSharp.text.Image.GetInstance(imatgeMemStr.ToArray)
            Catch ex As Exception
                ' InsertarImatge decodes the bytes with System.Drawing when iText cannot.
            End Try


            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)
            ' Closing the document finishes the PDF in pdfMS, which SubstituirPagina then reads.
            docPdf.Close()


        Catch ex As Exception
            Throw
        Finally
            ' The System.Drawing image is released whether or not insertion succeeded.
            If imgSDW IsNot Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If
            GC.Collect()
        End Try


    End Function

  
    ''' <summary>
    ''' Decodes the image, sets the page size, starts a new page and draws the image at its
    ''' lower-left corner.
    ''' </summary>
    Private Function InsertarImatge(ByRef pdfDoc As Document, ByRef cb As PdfContentByte, ByVal imatgeMemStr As MemoryStream, ByVal dimensionsPag As eTamanoPagina) As Integer


        Try

            Try
                imgItext = iTextSharp.text.Image.GetInstance(imatgeMemStr.ToArray)
            Catch ex As Exception
                Dim img As System.Drawing.Image
                ' The stream is rewound because writing the bytes into it left the position at the
                ' end, and FromStream reads from the current position.
                imatgeMemStr.Position = 0
                img = System.Drawing.Image.FromStream(imatgeMemStr)
                imgItext = ImatgeIText(img)
                img.Dispose()
            End Try


            ' A3 and A4 set a fixed page size on docPdf, while any other value derives the size
            ' from the image.
            If dimensionsPag = eTamanoPagina.A3 Then
                imgItext.ScaleToFit(PageSize.A3.Width, PageSize.A3.Height)
                docPdf.SetPageSize(PageSize.A3)
            ElseIf dimensionsPag = eTamanoPagina.A4 Then
                imgItext.ScaleToFit(PageSize.A4.Width, PageSize.A4.Height)
                docPdf.SetPageSize(PageSize.A4)
            Else


                Dim Reg As iTextSharp.text.Rectangle


                If ImgDpiHz > 0 Then
                    ' Pixels become points as pixels / dpi * 72; for example, 1240 pixels at 150
                    ' dpi gives 595.2 points.
                    Reg = New iTextSharp.text.Rectangle(imgItext.Width / ImgDpiHz * 72, _
                                                    imgItext.Height / ImgDpiHz * 72)
                Else
                    Reg = New iTextSharp.text.Rectangle(imgItext.Width, _
                                                        imgItext.Height)
                End If

                pdfDoc.SetPageSize(Reg)

            End If

            ' The page size set above takes effect only on the new page started here.
            pdfDoc.NewPage()

            If ImgDpiHz > 0 Then
                imgItext.ScaleToFit(imgItext.Width / ImgDpiHz * 72, _
                                    imgItext.Height / ImgDpiHz * 72)
            Else
                imgItext.ScaleToFit(imgItext.Width, imgItext.Height)
            End If

            ' PDF coordinates start at the bottom-left corner, so the image is anchored there.
            imgItext.SetAbsolutePosition(0, 0)

            ' With False, the image is stored as a separate image object, not inline in the page
            ' content.
            CBPdf.AddImage(imgItext, False)

            Return 0
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a copy of PdfIn with page NumPagInsercio replaced by the image, so the page count is
    ''' unchanged: with 5 pages and NumPagInsercio 3, the result is 1, 2, image, 4, 5; a number
    ''' outside 1 to the page count copies every page as is.
    ''' </summary>
    Private Function SubstituirPagina(ByVal PdfIn As Byte(), _
                                       ByVal Img As Byte(), _
                                       ByVal NumPagInsercio As Integer, _
                                       ByVal Resolucio As Integer) As Byte()

        ' Must be set before InsertarImatgeJpg2000IText, whose InsertarImatge call reads it to
        ' size the page.
        ImgDpiHz = Resolucio

        Dim EvneniaCrea As New SytaRioCrea416

        Dim Img_MS(0) As MemoryStream
        Img_MS(0) = New MemoryStream
        Img_MS(0).Write(Img, 0, Img.Length)

        Dim xMS As New MemoryStream


        ' Builds the image PDF in pdfMS, sized to the image at Resolucio dpi.
        InsertarImatgeJpg2000IText(Img_MS(0), eTamanoPagina.TamanoImg, Resolucio, Resolucio)


        Dim Doc As Document
        Dim Writer As PdfCopy

        Dim ReaderImg_ToDelete As PdfReader = Nothing


        ' Reads back the one-page PDF just built, so its page can be imported.
        ReaderImg_ToDelete = New PdfReader(pdfMS.ToArray)

        Dim DocImg_ToDelete As Document

        DocImg_ToDelete = New Document(ReaderImg_ToDelete.GetPageSizeWithRotation(1))

        Dim WriterImg_ToDelete As PdfCopy
        WriterImg_ToDelete = New PdfCopy(DocImg_ToDelete, pdfMS)

        Dim pageImg_ToDelete As PdfImportedPage

        pageImg_ToDelete = WriterImg_ToDelete.GetImportedPage(ReaderImg_ToDelete, 1)


        Dim PdfIn_RandomAccessFileOrArray As RandomAccessFileOrArray = Nothing
        Dim PdfIn_PdfReader As PdfReader = Nothing

        PdfIn_RandomAccessFileOrArray = New RandomAccessFileOrArray(PdfIn)
        PdfIn_PdfReader = New PdfReader(PdfIn_RandomAccessFileOrArray, Nothing)

        ' The output document starts with the size of the input's first page; PdfCopy keeps each
        ' imported page's own size.
        Doc = New Document(PdfIn_PdfReader.GetPageSizeWithRotation(1))

        xMS = New MemoryStream
        Writer = New PdfCopy(Doc, xMS)

        Doc.Open()

        ' Every input page is copied in order, and only the chosen page number takes the image
        ' page in its place.
        For i As Integer = 1 To PdfIn_PdfReader.NumberOfPages

            If i = NumPagInsercio Then
                Writer.AddPage(pageImg_ToDelete)

            Else

                Dim page As PdfImportedPage

                page = Writer.GetImportedPage(PdfIn_PdfReader, i)

                Writer.AddPage(page)
            End If

        Next i


        Doc.Close()


        Return xMS.ToArray

    End Function

#End Region




#Region " METODES SHARED "

    ''' <summary>
    ''' An image that only System.Drawing decodes, handed to iText as PNG bytes.
    ''' </summary>
    Friend Shared Function ImatgeIText(ByVal imatge As System.Drawing.Image) As iTextSharp.text.Image
        ' PNG keeps the pixels lossless, and the stream is not rewound because ToArray copies the
        ' whole buffer whatever the position.
        Dim png As New MemoryStream
        imatge.Save(png, System.Drawing.Imaging.ImageFormat.Png)
        Return iTextSharp.text.Image.GetInstance(png.ToArray)
    End Function
   
#End Region


End Class

Namespace Estructuras
''' <summary>
''' The class only nests the page-size enumeration used by the image insertion methods.
''' </summary>
Public Class TipoTamanoPagina
    ''' <summary>
    ''' Any value other than A4 or A3 sizes the page to the image; Autoajustar and MidaPagina are the
    ''' names other callers give that size.
    ''' </summary>
    Public Enum eTamanoPagina
        A4 = 0
        A3 = 1
        TamanoImg = 9
        Autoajustar = TamanoImg
        MidaPagina = TamanoImg
    End Enum
End Class
End Namespace
