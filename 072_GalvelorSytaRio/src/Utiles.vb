' Static helpers built on iTextSharp that work on PDF byte arrays or files. They count pages,
' stamp text and logos onto the first page (optionally inside a named layer), merge two PDFs, keep
' or drop a single page, read and re-embed attached files, read or overwrite form field values,
' and strip signature fields. Most byte-array methods share one path: a PdfReader over the input
' feeds a PdfStamper or PdfCopy that writes into a new MemoryStream, and the stream's array is
' returned after Close. Concatenar relies on shared static state. ObtenerEtiquetas fills
' pageLabels at the index in iPageLabels. ObtenerAdjuntos fills listaAttachments, which
' CopiarAdjunts must copy out before the next ObtenerAdjuntos clears it, and AfegirAdjuntsExtrets
' then empties it. Because this state is shared, concurrent calls would see each other's data.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Runtime.InteropServices.ComTypes
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Drawing.Text


Public Class Utiles

#Region "Variables"


    Private Shared wtr As PdfWriter

    Private Shared pdfMS As MemoryStream

    Private Shared docPdf As Document

    ''' <summary>
    ''' Font built by ConstruirFont and read right afterwards by ObtenerLongitudText. For the Symbol
    ''' choice ConstruirFont assigns nothing, so this keeps whatever font was built last, or Nothing
    ''' if none was.
    ''' </summary>
    Private Shared bf As BaseFont = Nothing

    Private CBPdf As PdfContentByte

    Private imgSDW As System.Drawing.Image

    Private imgItext As iTextSharp.text.Image

    Private ImgDpiHz As Integer

    ''' <summary>
    ''' Attachments found by the latest ObtenerAdjuntos call. ObtenerAdjuntos clears it on entry and
    ''' returns this same list instance, so a caller that needs the entries after another extraction
    ''' must copy them first, as CopiarAdjunts does. AfegirAdjuntsExtrets clears it again when it
    ''' finishes.
    ''' </summary>
    Private Shared listaAttachments As New List(Of Estructuras.FicheroAdjunto)

    'Propiedades Page_Labels
    Private Shared pageLabels As PdfPageLabels
    ''' <summary>
    ''' Next 1-based page number in the merged output that ObtenerEtiquetas will label. Concatenar
    ''' sets it to 1 before reading the first document's labels, and to that document's page count
    ''' plus one before reading the second's. ObtenerEtiquetas moves it forward by one for each
    ''' label it adds.
    ''' </summary>
    Private Shared iPageLabels As Integer

#End Region

#Region "Funciones Privadas"


    ''' <summary>
    ''' Opens the given document against a new in-memory writer, writes the word once in 8-point
    ''' Times-Roman with the Cp1250 encoding, closes the document and returns the stream. Because
    ''' Open and Close both happen here, the caller must pass a document that has not been opened
    ''' yet, and that document cannot be reused afterwards.
    ''' </summary>
    Private Shared Function AfegirParaula(ByRef doc As Document, ByVal paraula As String, ByVal rect As System.Drawing.Rectangle) As MemoryStream

        Try

            Dim msPdf As New MemoryStream()

            ' GetInstance has to bind the document to the stream before Open. In iTextSharp,
            ' closing the document also closes msPdf by default, so the caller gets a closed
            ' MemoryStream whose ToArray still returns the bytes.
            Dim wtr As PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, msPdf)

            doc.Open()

            Dim cb As PdfContentByte = wtr.DirectContent
            cb.BeginText()
            ' rect.Left and rect.Top are passed to MoveText unchanged, so they are read as PDF
            ' points measured from the page's lower-left corner.
            cb.MoveText(rect.Left, rect.Top)

            Dim bfTimes As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("Times-Roman", "Cp1250", True)

            cb.SetFontAndSize(bfTimes, 8)

            cb.ShowText(paraula)

            cb.EndText()
            cb.FillStroke()

            doc.Close()

            AfegirParaula = msPdf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the page count of a PDF held in memory. The reader is opened without an owner
    ''' password, so an input that needs one fails in the PdfReader constructor and the exception
    ''' propagates unchanged.
    ''' </summary>
    Public Shared Function ObtenerNumeroPaginas(ByVal PdfIn As Byte()) As Integer

        Try
            Dim ranIn As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
            ranIn = New iTextSharp.text.pdf.RandomAccessFileOrArray(PdfIn)

            Dim r As PdfReader = New PdfReader(ranIn, Nothing)

            ObtenerNumeroPaginas = r.NumberOfPages

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Shared Sub ConvertirPDFA3(ByVal pdfA1 As String, ByVal pdfA3 As String)

        utilizastamper()

    End Sub

    Private Shared Sub utilizastamper()

    End Sub

    ''' <summary>
    ''' Copies originalFile to outputFile one byte at a time and writes replaceTerm wherever the
    ''' UTF-8 bytes of searchTerm appear. On a byte equal to the term's first byte, it reads ahead
    ''' into searchBuffer and then moves Counter by however many extra bytes it consumed, which
    ''' keeps the For index equal to the reader position. matchesFound counts the replacements, but
    ''' the count is not returned.
    ''' </summary>
    Private Shared Sub ReplaceTextInBinaryFile(ByVal originalFile As String, ByVal outputFile As String, ByVal searchTerm As String, ByVal replaceTerm As String)

        Dim buff As Byte

        Dim searchTermsBytes() As Byte = System.Text.UTF8Encoding.UTF8.GetBytes(searchTerm)
        Dim searchBuffer(searchTermsBytes.Length - 1) As Byte
        Dim searchLength As Integer = searchTermsBytes.Length
        ' An empty searchTerm gives an empty byte array, so this index throws before any file is
        ' opened.
        Dim searchFirstByte As Byte = searchTermsBytes(0)

        Dim replaceTermsBytes() As Byte = System.Text.UTF8Encoding.UTF8.GetBytes(replaceTerm)

        Dim matchesFound As Integer = 0

        Using originalFileStream As System.IO.FileStream = System.IO.File.OpenRead(originalFile)

            Dim originalFileLength As Long = originalFileStream.Length

            Using binReader As New System.IO.BinaryReader(originalFileStream)

                Using binWriter As New System.IO.BinaryWriter(System.IO.File.OpenWrite(outputFile))

                    ' VB evaluates the upper bound once. The body moves Counter forward by the
                    ' read-ahead, so each input byte is consumed exactly once.
                    For Counter As Integer = 0 To originalFileLength - 1

                        ' Read the next byte in
                        buff = binReader.ReadByte()

                        ' Is this the start of the term?
                        If buff = searchFirstByte Then

                            searchBuffer(0) = buff
                            Dim Counter2 As Integer = 1

                            ' Stops at the first mismatching byte, after reading the full term, or
                            ' at end of file. The failing byte is already stored in
                            ' searchBuffer(Counter2), because Counter2 is not incremented before
                            ' Exit While.
                            While Counter2 < searchLength AndAlso Counter + Counter2 < originalFileLength
                                buff = binReader.ReadByte()
                                searchBuffer(Counter2) = buff
                                If buff <> searchTermsBytes(Counter2) Then Exit While
                                Counter2 += 1
                            End While

                            ' Full match. For the term "abc" in "..abc..": Counter2 ends at 3, the
                            ' replacement bytes are written, and Counter += 2 so the loop's own
                            ' step lands on the byte after 'c'.
                            If Counter2 = searchLength Then

                                ' We found the search term
                                matchesFound += 1
                                binWriter.Write(replaceTermsBytes)
                                Counter += Counter2 - 1

                            ElseIf Counter + Counter2 = originalFileLength Then

                                ' The file ends inside a partial match, write out the bytes read
                                binWriter.Write(searchBuffer, 0, Counter2)
                                ' Reached only when every byte read so far matched but the file
                                ' ended first. Exactly Counter2 bytes were consumed, so they are
                                ' written as they are, and Counter is moved to the last index.
                                Counter += Counter2 - 1

                            Else

                                ' Not a match, write out the skipped bytes
                                binWriter.Write(searchBuffer, 0, Counter2 + 1)
                                ' Mismatch. For the term "abc" in "abx": 'b' matches (Counter2 =
                                ' 2), then 'x' fails. The three bytes a, b, x are written, and
                                ' Counter += 2 accounts for the two bytes read ahead.
                                Counter += Counter2

                            End If

                        Else

                            ' Write out the skipped bytes
                            binWriter.Write(buff)

                        End If

                    Next

                End Using

            End Using

        End Using

    End Sub


    ''' <summary>
    ''' Same count as the byte-array overload but read from a file path. The reader is closed after
    ''' reading the count, which releases the file.
    ''' </summary>
    Public Shared Function ObtenerNumeroPaginas(ByVal PdfIn As String) As Integer

        Try
            Dim ranIn As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
            ranIn = New iTextSharp.text.pdf.RandomAccessFileOrArray(PdfIn)

            Dim r As PdfReader = New PdfReader(ranIn, Nothing)

            ObtenerNumeroPaginas = r.NumberOfPages
            r.Close()

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Stamps an image, and optional text, onto page 1 inside an optional content layer named
    ''' NomCapa, then returns the new PDF bytes. Image and text positions arrive in pixels at
    ''' Xdpi/Ydpi and are converted to PDF points, measured from the lower-left corner. The text is
    ''' drawn in the RGB colour texto_r/g/b using one of the standard fonts; an empty or Nothing
    ''' Text draws only the image.
    ''' </summary>
    Public Shared Function PonerLogoconTexto(ByVal PdfByContent As Byte(), ByVal bytesImatgeLogo As Byte(), ByVal Xdpi As Integer, ByVal Ydpi As Integer, ByVal ImgPosX As Integer, ByVal ImgPosY As Integer, ByVal Text As String, ByVal TamanoFuente As Integer, ByVal NomCapa As String, ByVal CapaVisible As Boolean, ByVal FontText As Estructuras.TipoFuente.eTipofuente, ByVal textEsNegrita As Boolean, ByVal TextPosX As Integer, ByVal TextPosY As Integer, ByVal texto_r As Integer, ByVal texto_g As Integer, ByVal texto_b As Integer) As Byte()
        Try

            Dim reader As PdfReader = New PdfReader(PdfByContent)

            Dim output As New MemoryStream()
            output.SetLength(0)

            Dim stamper As PdfStamper = New PdfStamper(reader, output)

            Dim img As Image = Image.GetInstance(bytesImatgeLogo)

            ' Pixels to points: pixels / dpi × 72. VB's "/" divides as floating point and the
            ' Integer assignment rounds, so 100 px at 300 dpi gives 24 points. A dpi of zero
            ' yields Infinity, and converting that to Integer throws OverflowException.
            Dim nPosX As Integer = (ImgPosX / Xdpi) * 72
            Dim nPosY As Integer = (ImgPosY / Ydpi) * 72

            ' Shrinks or stretches the image, keeping its aspect ratio, to its physical size at
            ' the given dpi. For example, a 600×300 px logo at 300 dpi becomes 144×72 points.
            img.ScaleToFit((img.Width / Xdpi) * 72, (img.Height / Ydpi) * 72)
            img.SetAbsolutePosition(nPosX, nPosY)

            Dim fBase As BaseFont = Nothing

            ' Picks one of the standard non-embedded Type 1 fonts in CP1252 from the font choice
            ' and the bold flag. The Symbol choice, or any other value, leaves fBase as Nothing.
            Select Case FontText

                Case Estructuras.TipoFuente.eTipofuente.Helvetica

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Helvetica-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Courier

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Courier-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Symbol

                Case Estructuras.TipoFuente.eTipofuente.Times_Roman
                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Times-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Times-Roman", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

            End Select

            Dim writer As PdfWriter = stamper.Writer

            ' The layer is an optional content group; everything drawn between BeginLayer and
            ' EndLayer belongs to it. OnPanel decides whether viewers list the layer in their
            ' layers panel.
            Dim pdfOCGMarca As New PdfLayer(NomCapa, writer)
            pdfOCGMarca.OnPanel = CapaVisible
            ' The over content of page 1 is drawn above the page's existing content; no other page
            ' is touched.
            Dim pageproperty As PdfContentByte = stamper.GetOverContent(1)
            pageproperty.BeginLayer(pdfOCGMarca)

            pageproperty.SaveState()

            If Not String.IsNullOrEmpty(Text) Then

                pageproperty.BeginText()
                ' The RGB components are 0–255 integers and apply only to the text fill; the
                ' RestoreState below discards the colour before the image is drawn.
                pageproperty.SetRGBColorFill(texto_r, texto_g, texto_b)

                Dim nPosXText As Integer = (TextPosX / Xdpi) * 72
                Dim nPosYText As Integer = (TextPosY / Ydpi) * 72

                pageproperty.MoveText(nPosXText, nPosYText)

                pageproperty.SetFontAndSize(fBase, TamanoFuente)
                pageproperty.ShowText(Text)
                pageproperty.EndText()
                ' The Restore/Save pair resets the graphics state left by the text while keeping
                ' exactly one state open. With text the calls run Save, Restore, Save, image,
                ' Restore; without text they run Save, image, Restore. Both sequences balance
                ' before EndLayer.
                pageproperty.RestoreState()
                pageproperty.SaveState()

            End If

            pageproperty.AddImage(img)
            pageproperty.RestoreState()
            pageproperty.EndLayer()
            pageproperty.Stroke()

            ' Closing the stamper writes the whole modified PDF and closes output;
            ' MemoryStream.ToArray still works on a closed stream.
            stamper.Close()


            PonerLogoconTexto = output.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes only the text, with no image, onto page 1 inside a layer named NomCapa. Fonts,
    ''' colour, the pixel-to-point conversion and the save/restore pairing are handled as in
    ''' PonerLogoconTexto. When Text is empty, the result contains the empty layer and nothing drawn
    ''' in it.
    ''' </summary>
    Public Shared Function PonerCapaconTexto(ByVal PdfByContent As Byte(), ByVal Xdpi As Integer, ByVal Ydpi As Integer, ByVal ImgPosX As Integer, ByVal ImgPosY As Integer, ByVal Text As String, ByVal TamanoFuente As Integer, ByVal NomCapa As String, ByVal CapaVisible As Boolean, ByVal FontText As Estructuras.TipoFuente.eTipofuente, ByVal textEsNegrita As Boolean, ByVal TextPosX As Integer, ByVal TextPosY As Integer, ByVal texto_r As Integer, ByVal texto_g As Integer, ByVal texto_b As Integer) As Byte()

        Try

            Dim reader As PdfReader = New PdfReader(PdfByContent)

            Dim output As New MemoryStream()
            output.SetLength(0)

            Dim stamper As PdfStamper = New PdfStamper(reader, output)
            Dim fBase As BaseFont = Nothing

            Select Case FontText

                Case Estructuras.TipoFuente.eTipofuente.Helvetica

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Helvetica-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Courier

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Courier-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Symbol

                Case Estructuras.TipoFuente.eTipofuente.Times_Roman
                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Times-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Times-Roman", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

            End Select

            Dim writer As PdfWriter = stamper.Writer

            Dim pdfOCGMarca As New PdfLayer(NomCapa, writer)
            pdfOCGMarca.OnPanel = CapaVisible
            Dim pageproperty As PdfContentByte = stamper.GetOverContent(1)
            pageproperty.BeginLayer(pdfOCGMarca)

            pageproperty.SaveState()

            If Not String.IsNullOrEmpty(Text) Then

                pageproperty.BeginText()

                pageproperty.SetRGBColorFill(texto_r, texto_g, texto_b)

                Dim nPosXText As Integer = (TextPosX / Xdpi) * 72
                Dim nPosYText As Integer = (TextPosY / Ydpi) * 72

                pageproperty.MoveText(nPosXText, nPosYText)

                pageproperty.SetFontAndSize(fBase, TamanoFuente)
                pageproperty.ShowText(Text)
                pageproperty.EndText()
                pageproperty.RestoreState()
                pageproperty.SaveState()

            End If

            pageproperty.RestoreState()

            pageproperty.EndLayer()
            pageproperty.Stroke()

            stamper.Close()

            PonerCapaconTexto = output.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes black text in a standard font onto page 1 with no layer. Positions are pixels at
    ''' Xdpi/Ydpi, converted to points from the lower-left corner.
    ''' </summary>
    Public Shared Function PonerTexto(ByVal PdfByContent As Byte(), ByVal Xdpi As Integer, ByVal Ydpi As Integer, ByVal Text As String, ByVal TamanoFuente As Integer, ByVal FontText As Estructuras.TipoFuente.eTipofuente, ByVal textEsNegrita As Boolean, ByVal TextPosX As Integer, ByVal TextPosY As Integer) As Byte()

        Try
            Dim reader As PdfReader = New PdfReader(PdfByContent)

            Dim output As New MemoryStream()
            output.SetLength(0)

            ' The fourth argument, True, opens the stamper in append mode. The change is added as
            ' an incremental update, so the original bytes, including any signed revision, stay
            ' unchanged at the start of the output. ChrW(0) keeps the input's PDF version.
            Dim stamper As PdfStamper = New PdfStamper(reader, output, ChrW(0), True)
            Dim fBase As BaseFont = Nothing

            Select Case FontText

                Case Estructuras.TipoFuente.eTipofuente.Helvetica

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Helvetica-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Courier

                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Courier-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Symbol

                Case Estructuras.TipoFuente.eTipofuente.Times_Roman
                    If textEsNegrita Then
                        fBase = BaseFont.CreateFont("Times-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Times-Roman", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

            End Select

            Dim writer As iTextSharp.text.pdf.PdfWriter = stamper.Writer

            Dim pageproperty As PdfContentByte = stamper.GetOverContent(1)

            pageproperty.SaveState()

            If Not String.IsNullOrEmpty(Text) Then

                pageproperty.BeginText()

                ' For example, TextPosX 250 at 96 dpi gives 187.5 points, which Integer conversion
                ' rounds to 188, since VB rounds halves to the even number.
                Dim nPosXText As Integer = (TextPosX / Xdpi) * 72
                Dim nPosYText As Integer = (TextPosY / Ydpi) * 72

                pageproperty.MoveText(nPosXText, nPosYText)
                pageproperty.SetFontAndSize(fBase, TamanoFuente)
                pageproperty.ShowText(Text)
                pageproperty.SetTextRenderingMode(0)
                pageproperty.EndText()
                pageproperty.SaveState()

            End If

            pageproperty.RestoreState()
            pageproperty.Stroke()

            stamper.Close()

            PonerTexto = output.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Draws the logo and the text side by side as one group centred horizontally on page 1, with
    ''' the logo's bottom edge distanciaFons points above the page's lower edge. The text starts 5
    ''' points to the right of the logo and is centred vertically against the logo's height. Both go
    ''' into a layer with a fixed name. The logo is sized from its pixels at Xdpi/Ydpi, as in
    ''' PonerLogoconTexto.
    ''' </summary>
    Public Shared Function PonerLogoconTextoCentrado(ByVal PdfByContent As Byte(), ByVal bytesImatgeLogo As Byte(), ByVal Xdpi As Integer, ByVal Ydpi As Integer, ByVal Text As String, ByVal TamanoFuente As Integer, ByVal FontText As Estructuras.TipoFuente.eTipofuente, ByVal textEsNegreta As Boolean, ByVal distanciaFons As Integer) As Byte()
        Try
            Dim reader As PdfReader = New PdfReader(PdfByContent)

            Dim output As New MemoryStream()
            output.SetLength(0)

            Dim stamper As PdfStamper = New PdfStamper(reader, output)
            Dim overContent As PdfContentByte = stamper.GetOverContent(1)

            Dim logoSignatura As Image = iTextSharp.text.Image.GetInstance(bytesImatgeLogo)
            ' After ScaleToFit, logoSignatura.Width still holds the unscaled pixel width, which is
            ' why the code below recomputes the width in points as Width × 72 / Xdpi each time.
            logoSignatura.ScaleToFit(((logoSignatura.Width * 72) / Xdpi), ((logoSignatura.Height * 72) / Ydpi))

            Dim sizeLenghtText As System.Drawing.Size = ObtenerLongitudText(FontText, TamanoFuente, textEsNegreta, Text, Xdpi)
            ' Both sizes are in points: the text size from ObtenerLongitudText, and the page size
            ' because a resolution of 72 leaves points unchanged.
            Dim sizePdf As System.Drawing.Size = ObtenerDimensionesPagina(PdfByContent, 1, 72)

            'formula para calcular el centro: (pagina.width - textLongDPI72.width - logo.width) /2

            Dim CoordXpos As Integer
            ' A negative result means the group is wider than the page, so it is pinned to the
            ' left edge. Example: a 595-point page, 100-point text and a 150 px logo at 150 dpi
            ' (72 points) give (595 − 100 − 72) / 2 = 211.5, which is stored as 212.
            If (((sizePdf.Width - sizeLenghtText.Width) - ((logoSignatura.Width * 72) / Xdpi)) / 2) < 0 Then
                CoordXpos = 0
            Else
                CoordXpos = ((sizePdf.Width - sizeLenghtText.Width - ((logoSignatura.Width * 72) / Xdpi)) / 2)
            End If

            Dim coorYpos As Integer = (distanciaFons)

            Dim CoordXTextPos As Integer
            ' The text starts right after the logo plus a 5-point gap. In the example above, 5 +
            ' 212 + 72 = 289.
            CoordXTextPos = 5 + CoordXpos + ((logoSignatura.Width * 72) / Xdpi)

            Dim CoordYTextPos As Integer
            ' Places the baseline so the text's ascent sits in the middle of the logo's height.
            ' For a 72-point-tall logo, an ascent of 7 and distanciaFons 20, this is 20 + (72 − 7)
            ' / 2 = 52.5, which is stored as 52.
            CoordYTextPos = distanciaFons + (((((logoSignatura.Height * 72) / Ydpi) - sizeLenghtText.Height) / 2))

            logoSignatura.SetAbsolutePosition(CoordXpos, coorYpos)
            Dim fBase As BaseFont = Nothing

            Select Case FontText

                Case Estructuras.TipoFuente.eTipofuente.Helvetica

                    If textEsNegreta Then
                        fBase = BaseFont.CreateFont("Helvetica-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Courier

                    If textEsNegreta Then
                        fBase = BaseFont.CreateFont("Courier-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

                Case Estructuras.TipoFuente.eTipofuente.Symbol

                Case Estructuras.TipoFuente.eTipofuente.Times_Roman
                    If textEsNegreta Then
                        fBase = BaseFont.CreateFont("Times-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    Else
                        fBase = BaseFont.CreateFont("Times-Roman", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                    End If

            End Select

            Dim writer As PdfWriter = stamper.Writer

            Dim pdfOCGMarca As New PdfLayer("Logo de la Signatura", writer)
            Dim contenidoCapa As PdfContentByte = stamper.GetOverContent(1)
            contenidoCapa.BeginLayer(pdfOCGMarca)

            contenidoCapa.SaveState()

            contenidoCapa.BeginText()

            contenidoCapa.MoveText(CoordXTextPos, CoordYTextPos)

            contenidoCapa.SetFontAndSize(fBase, TamanoFuente)
            contenidoCapa.ShowText(Text)

            contenidoCapa.EndText()
            contenidoCapa.RestoreState()
            contenidoCapa.SaveState()

            contenidoCapa.AddImage(logoSignatura)

            contenidoCapa.RestoreState()
            contenidoCapa.EndLayer()
            contenidoCapa.Stroke()

            stamper.Close()

            PonerLogoconTextoCentrado = output.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the width and height of page NumPagina scaled to ResolucioIMG dots per inch, taken
    ''' from the page as imported through a PdfCopy. A NumPagina outside the document makes the
    ''' library call throw, and the exception is rethrown unchanged.
    ''' </summary>
    Private Shared Function ObtenerDimensionesPagina(ByVal PdfIn As Byte(), ByVal NumPagina As Integer, ByVal ResolucioIMG As Integer) As System.Drawing.Size

        Try
            Dim ranIn As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
            Dim r As PdfReader = Nothing

            ranIn = New iTextSharp.text.pdf.RandomAccessFileOrArray(PdfIn)

            r = New PdfReader(ranIn, Nothing)

            Dim psize As Rectangle = r.GetPageSizeWithRotation(NumPagina)

            Dim d As Document = New Document(psize)

            Dim cpy As PdfCopy = New PdfCopy(d, pdfMS)
            Dim page As PdfImportedPage = cpy.GetImportedPage(r, NumPagina)

            Dim SizePdf As New System.Drawing.Size

            ' Points to pixels: points × resolution / 72. An A4 page of 595 × 842 points at 150
            ' dpi gives 1240 × 1754 after Integer rounding; at 72 dpi the size stays in points.
            SizePdf.Height = (page.Height * ResolucioIMG) / 72.0F
            SizePdf.Width = (page.Width * ResolucioIMG) / 72.0F

            Return SizePdf

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Measures Text in the chosen standard font at TamanoFuente points, using a throwaway document
    ''' and a 0×0 template as the measuring context. Width is the kerned advance of the whole
    ''' string. Height is the font's ascent for a sample with tall capitals and descending letters.
    ''' Both values are in points.
    ''' </summary>
    Private Shared Function ObtenerLongitudText(ByVal Font As Estructuras.TipoFuente.eTipofuente, ByVal TamanoFuente As Integer, ByVal textEsNegrita As Boolean, ByVal Text As String, ByVal ResolucioIMG As Integer) As System.Drawing.Size

        Dim b As Byte() = New Byte(0) {}

        Try
            ' Sets the shared bf field, which is used for the measurement below. This is why the
            ' result depends on the order of calls here.
            ConstruirFont(Font, textEsNegrita)

            Dim docPdf As New Document()
            Dim msTexto As New MemoryStream()
            msTexto.Write(b, 0, b.Length)
            msTexto.SetLength(0)
            Dim wtr As iTextSharp.text.pdf.PdfWriter = PdfWriter.GetInstance(docPdf, msTexto)
            docPdf.Open()

            ' The template only provides a content context in which the font can be set; nothing
            ' is drawn, and its height is replaced at 605.
            Dim template As PdfTemplate = wtr.DirectContent.CreateTemplate(0, 0)
            template.SetTextRenderingMode(iTextSharp.text.pdf.PdfContentByte.TEXT_RENDER_MODE_INVISIBLE)
            template.SetFontAndSize(bf, TamanoFuente)

            ' The second argument, True, applies kerning. The Single result is rounded to Integer,
            ' so the width can be off by up to half a point.
            Dim width As Integer = template.GetEffectiveStringWidth(Text, True)
            Dim height As Integer = template.Height

            height = bf.GetAscentPoint("QWTqgjp", TamanoFuente)

            Return New System.Drawing.Size(width, height)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Funciones Publicas"

    ''' <summary>
    ''' Appends the entries currently held in the shared listaAttachments to the caller's list. It
    ''' must run right after the ObtenerAdjuntos call whose results it keeps, because the next
    ''' ObtenerAdjuntos clears the shared list.
    ''' </summary>
    Private Shared Sub CopiarAdjunts(ByRef listaAdjunts As List(Of Estructuras.FicheroAdjunto))

        For cont As Integer = 0 To listaAttachments.Count - 1
            listaAdjunts.Add(listaAttachments(cont))
        Next

    End Sub

    ''' <summary>
    ''' Appends every page of PdfAnexat after those of PdfPrincipal and overwrites PdfPrincipal with
    ''' the result, returning that same path. PdfCopyFields also carries over the form fields of
    ''' both inputs.
    ''' </summary>
    Public Shared Function ConcatenarDisc(ByVal PdfPrincipal As String, ByVal PdfAnexat As String) As String

        'Open the template files
        Dim reader1 As PdfReader = New PdfReader(PdfPrincipal)
        Dim reader2 As PdfReader = New PdfReader(PdfAnexat)

        Dim output As New MemoryStream()

        Dim outputDoc As New PdfCopyFields(output)

        outputDoc.AddDocument(reader1)
        outputDoc.AddDocument(reader2)

        outputDoc.Close()

        System.IO.File.WriteAllBytes(PdfPrincipal, output.ToArray())

        ConcatenarDisc = PdfPrincipal

    End Function

    ''' <summary>
    ''' Writes Pdf1's pages followed by Pdf2's into a new file at pdfDesti, which FileMode.Create
    ''' truncates if it already exists. Closing srcDoc at the end finishes the PDF and closes the
    ''' file stream.
    ''' </summary>
    Public Shared Sub ConcatenarDisc(ByVal Pdf1 As String, ByVal Pdf2 As String, ByVal pdfDesti As String)

        Dim srcDoc As iTextSharp.text.Document = New iTextSharp.text.Document()
        Dim copiaPdf As PdfCopy = New PdfCopy(srcDoc, New FileStream(pdfDesti, FileMode.Create))

        srcDoc.Open()
        Dim rdr As PdfReader = New PdfReader(Pdf1)
        For i As Integer = 1 To rdr.NumberOfPages
            Dim page As PdfImportedPage = copiaPdf.GetImportedPage(rdr, i)
            copiaPdf.AddPage(page)
            ' FreeReader flushes the objects already imported from this reader to the output,
            ' which keeps memory use down while copying large inputs.
            copiaPdf.FreeReader(rdr)
        Next

        rdr = New PdfReader(Pdf2)
        For i As Integer = 1 To rdr.NumberOfPages
            Dim page As PdfImportedPage = copiaPdf.GetImportedPage(rdr, i)
            copiaPdf.AddPage(page)
            copiaPdf.FreeReader(rdr)
        Next
        srcDoc.Close()
    End Sub

    ''' <summary>
    ''' PdfCopy copies pages only. Document-level entries of both inputs, such as embedded files and
    ''' page labels, are carried over only when their flags are set. AfegirAdjuntsExtrets re-adds the files.
    ''' </summary>
    Public Shared Function Concatenar(ByVal PdfPrincipal As Byte(), ByVal PdfAnexat As Byte(), ByVal mantenerEtiquetas As Boolean, ByVal tienenAdjuntos As Boolean) As Byte()

        Dim outputDocConcatenar As PdfCopy
        Dim msConcatenar As New System.IO.MemoryStream()
        msConcatenar.SetLength(0)

        'Open the template files
        Dim readerDoc1 As PdfReader = Nothing
        readerDoc1 = New PdfReader(PdfPrincipal)
        'Primer PDF
        Dim psize As Rectangle = readerDoc1.GetPageSizeWithRotation(1)
        Dim docConcatenar = New Document(psize)
        outputDocConcatenar = New PdfCopy(docConcatenar, msConcatenar)
        docConcatenar.Open()

        For page As Integer = 1 To readerDoc1.NumberOfPages

            Dim page1 As PdfImportedPage = outputDocConcatenar.GetImportedPage(readerDoc1, page)
            outputDocConcatenar.AddPage(page1)

        Next

        'Segundo PDF para ajuntar.
        Dim readerDoc2 As PdfReader = Nothing
        readerDoc2 = New PdfReader(PdfAnexat)
        For page As Integer = 1 To readerDoc2.NumberOfPages

            Dim page2 As PdfImportedPage = outputDocConcatenar.GetImportedPage(readerDoc2, page)
            outputDocConcatenar.AddPage(page2)

        Next

        ' Labels are rebuilt one page at a time on the merged numbering. For a 3-page principal
        ' and a 2-page annex, the principal's labels go to pages 1 to 3 and the annex's to pages 4
        ' and 5.
        If mantenerEtiquetas Then
            pageLabels = New PdfPageLabels()
            iPageLabels = 1
            ObtenerEtiquetas(PdfPrincipal)
            iPageLabels = readerDoc1.NumberOfPages + 1
            ObtenerEtiquetas(PdfAnexat)
            ' Assigned before docConcatenar.Close, so the labels are written into the merged file.
            outputDocConcatenar.PageLabels = pageLabels
        End If

        docConcatenar.Close()

        ' The result without attachments; it is replaced below when tienenAdjuntos is set.
        Concatenar = msConcatenar.ToArray()

        If tienenAdjuntos Then
            Dim listaAdjunts As New List(Of Estructuras.FicheroAdjunto)
            ' The order matters. Each ObtenerAdjuntos call clears and refills the shared list, so
            ' CopiarAdjunts has to copy it out before the next extraction. The collected files are
            ' then embedded one by one into the merged bytes.
            ObtenerAdjuntos(PdfPrincipal)
            CopiarAdjunts(listaAdjunts)
            ObtenerAdjuntos(PdfAnexat)
            CopiarAdjunts(listaAdjunts)
            Concatenar = AfegirAdjuntsExtrets(msConcatenar.ToArray(), listaAdjunts)
        End If

    End Function
    ''' <summary>
    ''' Returns a new PDF that contains only page NumPag of the input.
    ''' </summary>
    Public Shared Function ObtenerPaginaComoPDF(ByVal PdfByContent As Byte(), ByVal NumPag As Integer) As Byte()
        Try
            Dim docPagina As Document = New Document()
            Dim reader As PdfReader = New PdfReader(PdfByContent)
            Dim output As New MemoryStream()
            output.SetLength(0)
            Dim copy As PdfCopy = New PdfCopy(docPagina, output)
            docPagina.Open()

            ' Only the iteration where page equals NumPag copies anything, so at most one page is
            ' added. A NumPag above the page count adds none.
            For page As Integer = 0 To reader.NumberOfPages
                If (page = NumPag) Then
                    copy.AddPage(copy.GetImportedPage(reader, NumPag))
                End If
            Next

            docPagina.Close()

            Return output.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a copy of the PDF without page NumPag. For a 5-page input and NumPag 2, the output
    ''' holds pages 1, 3, 4 and 5.
    ''' </summary>
    Public Shared Function EliminarPagina(ByVal PdfByContent As Byte(), ByVal NumPag As Integer) As Byte()
        Try
            Dim docResultado As Document = New Document()
            Dim reader As PdfReader = New PdfReader(PdfByContent)

            ' Zero and numbers past the last page are rejected. A negative NumPag passes this
            ' check, matches no page in the loop below, and so gives back every page.
            If (NumPag = 0) OrElse (NumPag > reader.NumberOfPages) Then
                Throw New Exception("El número de página no existe")
            End If

            Dim output As New MemoryStream()
            output.SetLength(0)

            Dim copy As PdfCopy = New PdfCopy(docResultado, output)
            docResultado.Open()

            For page As Integer = 1 To reader.NumberOfPages
                If (page <> NumPag) Then
                    copy.AddPage(copy.GetImportedPage(reader, page))
                End If
            Next

            docResultado.Close()

            Return output.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

#Region "Funciones Ronda 3"

    ''' <summary>
    ''' Embeds each listed file into pdfIn. Each call to AdjuntarArchivos is a full read-and-stamp
    ''' pass over the growing PDF, so the cost grows with the number of attachments.
    ''' DescripcionAdjunto becomes the description, and NombreAdjunto is used as the stored name.
    ''' </summary>
    Private Shared Function AfegirAdjuntsExtrets(ByVal pdfIn As Byte(), ByRef listaAdjunts As List(Of Estructuras.FicheroAdjunto)) As Byte()

        'Añadimos los adjuntos del documento original
        For cont As Integer = 0 To listaAdjunts.Count - 1
            pdfIn = AdjuntarArchivos(pdfIn, listaAdjunts(cont).Adjunto, listaAdjunts(cont).DescripcionAdjunto, listaAdjunts(cont).NombreAdjunto, listaAdjunts(cont).NombreAdjunto, False)
        Next

        ' Both the shared list and the caller's list are emptied, so a later Concatenar starts
        ' without leftover attachments.
        listaAttachments.Clear()
        listaAdjunts.Clear()

        Return pdfIn

    End Function


    ''' <summary>
    ''' Reads the PDF and writes it straight back through a stamper without changes, which yields a
    ''' re-serialized copy of the same document.
    ''' </summary>
    Private Shared Function AbrirCerraPDF(ByVal PdfP As Byte()) As Byte()

        Dim reader As PdfReader = New PdfReader(PdfP)

        Dim output As New MemoryStream
        output.SetLength(0)

        Dim stamper As PdfStamper = New PdfStamper(reader, output)

        stamper.Close()

        AbrirCerraPDF = output.ToArray

    End Function

    ''' <summary>
    ''' Rewrites a fixed XML file in place. It writes a UTF-8 declaration, then the file's text with
    ''' the escapes handled by AsciiHexDectoSimbolo replaced by the letters they encode.
    ''' </summary>
    Private Shared Sub FormatEncoding()
        Dim ruta As String = "C:\trabajo\lista.xml"
        ' The buffer is as long as the whole file, so the loop below reads everything in one pass
        ' and the second Read returns 0.
        Dim campoField(IO.File.ReadAllBytes(ruta).Length - 1) As Byte

        Dim fs As System.IO.FileStream = System.IO.File.Open(ruta, System.IO.FileMode.Open)
        Dim pdfByte As Byte()
        Dim encodingUTF8 As New System.Text.UTF8Encoding(True)

        Dim output As New MemoryStream()
        output.SetLength(0)

        Dim str As String

        Dim utf8 As New UTF8Encoding()
        Dim Cabecera As String = "<?xml version=""1.0"" encoding=""UTF-8"" ?>"
        Dim originBytes As Byte() = utf8.GetBytes(Cabecera)

        output.Write(originBytes, 0, originBytes.Length)

        While fs.Read(campoField, 0, campoField.Length) > 0

            str = AsciiHexDectoSimbolo(encodingUTF8.GetString(campoField))
            pdfByte = utf8.GetBytes(str)

            output.Write(pdfByte, 0, pdfByte.Length)

        End While
        fs.Close()

        System.IO.File.WriteAllBytes("C:\trabajo\lista.xml", output.ToArray)

    End Sub

    ''' <summary>
    ''' Replaces two escape forms for a fixed set of accented Latin letters: PDF-name style "#" plus
    ''' two lowercase hex digits, and XML decimal references. Each pair maps to the same letter, for
    ''' example "#e9" and "&amp;#233;" both to "é", so "Jos#e9" becomes "José". Matching is ordinal
    ''' and case-sensitive, so "#E9" stays as it is, and any matching substring is replaced wherever
    ''' it appears in the text.
    ''' </summary>
    Private Shared Function AsciiHexDectoSimbolo(ByVal sContingutPDF As String) As String

        sContingutPDF = sContingutPDF.Replace("#c0", "À")
        sContingutPDF = sContingutPDF.Replace("&#192;", "À")

        sContingutPDF = sContingutPDF.Replace("#c1", "Á")
        sContingutPDF = sContingutPDF.Replace("&#193;", "Á")

        sContingutPDF = sContingutPDF.Replace("#c7", "Ç")
        sContingutPDF = sContingutPDF.Replace("&#199;", "Ç")

        sContingutPDF = sContingutPDF.Replace("#c8", "È")
        sContingutPDF = sContingutPDF.Replace("&#200;", "È")

        sContingutPDF = sContingutPDF.Replace("#c9", "É")
        sContingutPDF = sContingutPDF.Replace("&#201;", "É")

        sContingutPDF = sContingutPDF.Replace("#cc", "Ì")
        sContingutPDF = sContingutPDF.Replace("&#204;", "Ì")

        sContingutPDF = sContingutPDF.Replace("#cd", "Í")
        sContingutPDF = sContingutPDF.Replace("&#205;", "Í")

        sContingutPDF = sContingutPDF.Replace("#d1", "Ñ")
        sContingutPDF = sContingutPDF.Replace("&#209;", "Ñ")

        sContingutPDF = sContingutPDF.Replace("#d2", "Ò")
        sContingutPDF = sContingutPDF.Replace("&#210;", "Ò")

        sContingutPDF = sContingutPDF.Replace("#d3", "Ó")
        sContingutPDF = sContingutPDF.Replace("&#211;", "Ó")

        sContingutPDF = sContingutPDF.Replace("#d9", "Ù")
        sContingutPDF = sContingutPDF.Replace("&#217;", "Ù")

        sContingutPDF = sContingutPDF.Replace("#da", "Ú")
        sContingutPDF = sContingutPDF.Replace("&#218;", "Ú")

        sContingutPDF = sContingutPDF.Replace("#e0", "à")
        sContingutPDF = sContingutPDF.Replace("&#224;", "à")

        sContingutPDF = sContingutPDF.Replace("#e1", "á")
        sContingutPDF = sContingutPDF.Replace("&#225;", "á")

        sContingutPDF = sContingutPDF.Replace("#e8", "è")
        sContingutPDF = sContingutPDF.Replace("&#232;", "è")

        sContingutPDF = sContingutPDF.Replace("#e9", "é")
        sContingutPDF = sContingutPDF.Replace("&#233;", "é")

        sContingutPDF = sContingutPDF.Replace("#ec", "ì")
        sContingutPDF = sContingutPDF.Replace("&#236;", "ì")

        sContingutPDF = sContingutPDF.Replace("#ed", "í")
        sContingutPDF = sContingutPDF.Replace("&#237;", "í")

        sContingutPDF = sContingutPDF.Replace("#f1", "ñ")
        sContingutPDF = sContingutPDF.Replace("&#241;", "ñ")

        sContingutPDF = sContingutPDF.Replace("#f2", "ò")
        sContingutPDF = sContingutPDF.Replace("&#242;", "ò")

        sContingutPDF = sContingutPDF.Replace("#f3", "ó")
        sContingutPDF = sContingutPDF.Replace("&#243;", "ó")

        sContingutPDF = sContingutPDF.Replace("#f9", "ù")
        sContingutPDF = sContingutPDF.Replace("&#249;", "ù")

        sContingutPDF = sContingutPDF.Replace("#fa", "ú")
        sContingutPDF = sContingutPDF.Replace("&#250;", "ú")

        Return sContingutPDF

    End Function

    ''' <summary>
    ''' Returns UTF-8 bytes that start with an XML declaration and a line break, followed by the
    ''' input text with its escapes replaced as in AsciiHex_A_Simbolo. The input array also serves
    ''' as the read buffer for a stream over itself, so the single Read copies the bytes onto
    ''' themselves and the loop runs once. An empty input returns only the declaration.
    ''' </summary>
    Private Shared Function FormatDecoding(ByVal pdf As Byte()) As Byte()

        Try
            Dim ms As New MemoryStream(pdf)

            Dim encodingUTF8 As New System.Text.UTF8Encoding(True)

            Dim output As New MemoryStream()
            output.SetLength(0)

            Dim pdfByte As Byte()

            Dim utf8 As New UTF8Encoding()

            Dim Cabecera As Byte() = utf8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbCrLf)

            output.Write(Cabecera, 0, Cabecera.Length)

            While ms.Read(pdf, 0, pdf.Length) > 0

                Dim str As String = AsciiHex_A_Simbolo(encodingUTF8.GetString(pdf))
                pdfByte = utf8.GetBytes(str)

                output.Write(pdfByte, 0, pdfByte.Length)

            End While

            ' MemoryStream.ToArray still returns the written bytes after Close.
            output.Close()

            'decodificar a byte[]
            FormatDecoding = output.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the same letter table as AsciiHexDectoSimbolo. The two tables are identical, so a
    ''' letter added to one should be added to the other.
    ''' </summary>
    Private Shared Function AsciiHex_A_Simbolo(ByVal sContingutPDF As String) As String

        sContingutPDF = sContingutPDF.Replace("#c0", "À")
        sContingutPDF = sContingutPDF.Replace("&#192;", "À")

        sContingutPDF = sContingutPDF.Replace("#c1", "Á")
        sContingutPDF = sContingutPDF.Replace("&#193;", "Á")

        sContingutPDF = sContingutPDF.Replace("#c7", "Ç")
        sContingutPDF = sContingutPDF.Replace("&#199;", "Ç")

        sContingutPDF = sContingutPDF.Replace("#c8", "È")
        sContingutPDF = sContingutPDF.Replace("&#200;", "È")

        sContingutPDF = sContingutPDF.Replace("#c9", "É")
        sContingutPDF = sContingutPDF.Replace("&#201;", "É")

        sContingutPDF = sContingutPDF.Replace("#cc", "Ì")
        sContingutPDF = sContingutPDF.Replace("&#204;", "Ì")

        sContingutPDF = sContingutPDF.Replace("#cd", "Í")
        sContingutPDF = sContingutPDF.Replace("&#205;", "Í")

        sContingutPDF = sContingutPDF.Replace("#d1", "Ñ")
        sContingutPDF = sContingutPDF.Replace("&#209;", "Ñ")

        sContingutPDF = sContingutPDF.Replace("#d2", "Ò")
        sContingutPDF = sContingutPDF.Replace("&#210;", "Ò")

        sContingutPDF = sContingutPDF.Replace("#d3", "Ó")
        sContingutPDF = sContingutPDF.Replace("&#211;", "Ó")

        sContingutPDF = sContingutPDF.Replace("#d9", "Ù")
        sContingutPDF = sContingutPDF.Replace("&#217;", "Ù")

        sContingutPDF = sContingutPDF.Replace("#da", "Ú")
        sContingutPDF = sContingutPDF.Replace("&#218;", "Ú")

        sContingutPDF = sContingutPDF.Replace("#e0", "à")
        sContingutPDF = sContingutPDF.Replace("&#224;", "à")

        sContingutPDF = sContingutPDF.Replace("#e1", "á")
        sContingutPDF = sContingutPDF.Replace("&#225;", "á")

        sContingutPDF = sContingutPDF.Replace("#e8", "è")
        sContingutPDF = sContingutPDF.Replace("&#232;", "è")

        sContingutPDF = sContingutPDF.Replace("#e9", "é")
        sContingutPDF = sContingutPDF.Replace("&#233;", "é")

        sContingutPDF = sContingutPDF.Replace("#ec", "ì")
        sContingutPDF = sContingutPDF.Replace("&#236;", "ì")

        sContingutPDF = sContingutPDF.Replace("#ed", "í")
        sContingutPDF = sContingutPDF.Replace("&#237;", "í")

        sContingutPDF = sContingutPDF.Replace("#f1", "ñ")
        sContingutPDF = sContingutPDF.Replace("&#241;", "ñ")

        sContingutPDF = sContingutPDF.Replace("#f2", "ò")
        sContingutPDF = sContingutPDF.Replace("&#242;", "ò")

        sContingutPDF = sContingutPDF.Replace("#f3", "ó")
        sContingutPDF = sContingutPDF.Replace("&#243;", "ó")

        sContingutPDF = sContingutPDF.Replace("#f9", "ù")
        sContingutPDF = sContingutPDF.Replace("&#249;", "ù")

        sContingutPDF = sContingutPDF.Replace("#fa", "ú")
        sContingutPDF = sContingutPDF.Replace("&#250;", "ú")

        Return sContingutPDF

    End Function

    ''' <summary>
    ''' Opens the PDF with the password bytes built here and rewrites it unchanged through a stamper
    ''' to a fixed file on disk.
    ''' </summary>
    Private Shared Sub DesencriptarPdf(ByVal PDF As Byte())

        Dim ms As New System.IO.MemoryStream()
        ms.SetLength(0)

        'Create the reader for the source PDF
        Dim defaultPassword = System.Text.Encoding.GetEncoding(1250).GetBytes("")
        Dim lectorPdf As PdfReader = New PdfReader(PDF, defaultPassword)

        'Create the stamper for the destination PDF
        Dim stamperPdf As PdfStamper = New PdfStamper(lectorPdf, ms)

        'Close the streams
        stamperPdf.Close()

        System.IO.File.WriteAllBytes("C:\Galvelor\SytaRio\SytaRio\Proves\prova2.pdf", ms.ToArray())

    End Sub

    ''' <summary>
    ''' Appends one page label for each page of Pdf to the shared pageLabels, starting at
    ''' iPageLabels. pageLabels must already exist, as set by Concatenar; otherwise AddPageLabel
    ''' throws NullReferenceException.
    ''' </summary>
    Private Shared Sub ObtenerEtiquetas(ByVal Pdf As Byte())

        Dim reader As New PdfReader(Pdf)

        Dim sEtiquetasOriginal As String() = iTextSharp.text.pdf.PdfPageLabels.GetPageLabels(reader)

        ' GetPageLabels returns Nothing when the document defines no labels; in that case nothing
        ' is added and iPageLabels does not move.
        If sEtiquetasOriginal Is Nothing Then Exit Sub
        For s As Integer = 0 To sEtiquetasOriginal.Length - 1

            Dim x As String = sEtiquetasOriginal(s)

            ' A label longer than one character loses a trailing "1". For example, "A-1" becomes
            ' "A-" and "11" becomes "1", while a bare "1" stays as it is.
            If x.Length > 1 Then
                If x.EndsWith("1") Then
                    x = x.Substring(0, x.Length - 1)
                End If
            End If

            ' Each page gets its own label range starting at its merged page number, with the text
            ' above as the prefix.
            pageLabels.AddPageLabel(iPageLabels, 5, x)

            iPageLabels = iPageLabels + 1
        Next

    End Sub

    ''' <summary>
    ''' Sets the shared bf to one of the standard non-embedded Type 1 fonts in CP1252. The Symbol
    ''' choice leaves bf unchanged.
    ''' </summary>
    Private Shared Sub ConstruirFont(ByVal FontText As Estructuras.TipoFuente.eTipofuente, ByVal textEsNegreta As Boolean)

        Select Case FontText

            Case Estructuras.TipoFuente.eTipofuente.Helvetica

                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Helvetica-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                End If

            Case Estructuras.TipoFuente.eTipofuente.Courier

                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Courier-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                End If

            Case Estructuras.TipoFuente.eTipofuente.Symbol

            Case Estructuras.TipoFuente.eTipofuente.Times_Roman
                If textEsNegreta Then
                    bf = BaseFont.CreateFont("Times-Bold", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                Else
                    bf = BaseFont.CreateFont("Times-Roman", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
                End If

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Lists the files embedded in the PDF. It walks the catalog's /Names, then /EmbeddedFiles,
    ''' then that entry's flat /Names array of key/file-spec pairs. For each pair it reads the
    ''' stream under every key of the file spec's /EF dictionary. The result is the shared
    ''' listaAttachments itself. A missing level, or a name tree that keeps its entries only under
    ''' /Kids, gives an empty list.
    ''' </summary>
    Public Shared Function ObtenerAdjuntos(ByVal PdfEntrada As Byte()) As IList(Of Estructuras.FicheroAdjunto)

        ' Cleared before anything else, so even an early return hands back an empty list rather
        ' than the previous call's results.
        listaAttachments.Clear()

        Try
            Dim reader As New PdfReader(PdfEntrada)

            'Obtener adjuntos del PDF.
            Dim root As PdfDictionary = reader.Catalog
            Dim names_dictionary As PdfDictionary = root.GetAsDict(PdfName.NAMES)
            If (names_dictionary Is Nothing) Then
                Return listaAttachments
            End If

            Dim embeded_files_name_tree As PdfDictionary = names_dictionary.GetAsDict(PdfName.EMBEDDEDFILES)
            If (embeded_files_name_tree Is Nothing) Then
                Return listaAttachments
            End If
            Dim filearray As PdfArray = embeded_files_name_tree.GetAsArray(PdfName.NAMES)
            If (filearray Is Nothing) Then
                Return listaAttachments
            End If

            Dim descAdjunt As String = ""
            Dim pdfArr As PdfDictionary
            Dim pdfDict2 As PdfDictionary
            Dim PdfStreamAdjunt As PdfObject

            ' The array alternates key and file spec, so it holds Size / 2 pairs. CInt rounds an
            ' odd size such as 5 (2.5) to 2, which drops the unpaired last element.
            For PosArch As Integer = 0 To CInt(filearray.Size / 2) - 1

                Dim attachmentDescription As PdfString
                Dim extraParams As PdfDictionary
                Dim slash_params As PdfDictionary

                ' The name-tree key of the pair is kept as the entry's description.
                descAdjunt = filearray.ArrayList((PosArch * 2)).ToString

                attachmentDescription = filearray.GetAsString((PosArch * 2) + 1)

                pdfArr = filearray.GetAsDict((PosArch * 2) + 1)

                pdfDict2 = pdfArr.GetAsDict(PdfName.EF)

                ' A file spec with both /F and /UF streams produces two list entries, one per key.
                ' Each name is read from the file spec under the same key as its stream.
                For Each itm As PdfName In pdfDict2.Keys

                    extraParams = pdfArr
                    slash_params = pdfDict2

                    Dim Nombre As String = extraParams.GetAsString(itm).ToString()
                    PdfStreamAdjunt = slash_params.GetAsStream(itm)

                    Dim Adjunt As Byte() = PdfReader.GetStreamBytes(PdfStreamAdjunt)

                    Dim fichAdjunto As New Estructuras.FicheroAdjunto

                    fichAdjunto.Adjunto = Adjunt
                    fichAdjunto.NombreAdjunto = Nombre
                    fichAdjunto.DescripcionAdjunto = descAdjunt

                    listaAttachments.Add(fichAdjunto)

                Next
            Next

            ObtenerAdjuntos = listaAttachments

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the named signature's digest checks out and the signature covers the
    ''' whole file, which means no revision was appended after signing.
    ''' </summary>
    Private Shared Function DameIntegridadPdfCert(ByVal fields As AcroFields, ByVal name As String) As Boolean

        Dim pk As PdfPKCS7 = fields.VerifySignature(name)
        Dim coversWhole As Boolean = False
        Dim firmaVerificada As Boolean = pk.Verify

        coversWhole = fields.SignatureCoversWholeDocument(name)


        If firmaVerificada Then
            If coversWhole Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Maps each field's full name to its current value as a string. The keys come from a
    ''' dictionary, so they are unique and their order is arbitrary.
    ''' </summary>
    Public Shared Function ObtenerCampoValorPDF(Pdf As String) As Dictionary(Of String, String)

        Dim reader As New iTextSharp.text.pdf.PdfReader(Pdf)

        Dim af As AcroFields = reader.AcroFields
        Dim flds As System.util.INullValueDictionary(Of String, AcroFields.Item) = af.Fields

        Dim name As String = Nothing
        Dim CamposForm As New Dictionary(Of String, String)

        For Each sKey As String In flds.Keys

            name = sKey
            ' Dictionary.Add throws on a repeated key; the keys come from the form's field
            ' dictionary, so each appears once.
            CamposForm.Add(name, af.GetField(name))

        Next

        Return CamposForm
    End Function

    ''' <summary>
    ''' Sets every form field of the file to a fixed placeholder and returns the result. The field
    ''' names come from ObtenerCampoValorPDF, which opens the same file a second time.
    ''' </summary>
    Public Shared Function ModificaPDF_test(PdfModficar As String) As Byte()

        Try

            Dim listaCampos As New Dictionary(Of String, String)
            listaCampos = ObtenerCampoValorPDF(PdfModficar)

            Dim reader As PdfReader = New PdfReader(PdfModficar)

            Dim ms As New System.IO.MemoryStream()
            ms.SetLength(0)

            ' Append mode: the changes are written as an incremental update after the original
            ' bytes.
            Dim stamper As PdfStamper = New PdfStamper(reader, ms, ChrW(0), True)

            stamper.SetFullCompression()
            Dim form As AcroFields = stamper.AcroFields

            For Each keyValue As KeyValuePair(Of String, String) In listaCampos
                ' RegenerateField rebuilds the field's appearance so viewers show the new value
                ' rather than the old appearance stream.
                form.SetField(keyValue.Key, "xxxxxxxx")
                form.RegenerateField(keyValue.Key)
            Next

            ' Close the stamper
            stamper.Close()

            ModificaPDF_test = ms.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Embeds Attachment with the description DescAtthchment, using RutaAttachment both as the
    ''' stored file name and as the display name, and returns the new bytes. When AdjuntoEditable is
    ''' set, the result is also made into a PDF package (portable collection).
    ''' </summary>
    Public Shared Function AdjuntarArchivos(ByVal PdfEntrada As Byte(), ByVal Attachment As Byte(), ByVal DescAtthchment As String, ByVal NombreAtthchment As String, ByVal RutaAttachment As String, ByVal AdjuntoEditable As Boolean) As Byte()

        Try

            Dim reader As New PdfReader(PdfEntrada)

            Dim msmodif As New System.IO.MemoryStream()
            msmodif.SetLength(0)
            Dim stamper As New PdfStamper(reader, msmodif)

            'Este es para adjuntos
            stamper.AddFileAttachment(DescAtthchment, Attachment, RutaAttachment, RutaAttachment)

            Dim firmadoPor As String = String.Empty
            EsPdfFirmado(PdfEntrada, firmadoPor)

            If AdjuntoEditable Then
                ' PdfName.D opens the package in details view.
                stamper.MakePackage(PdfName.D)
            End If

            stamper.Close()

            AdjuntarArchivos = msmodif.ToArray

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True if the PDF has at least one signature field. firmadoPor receives the signer
    ''' name of each signature in turn, so it ends with the last name listed, and it keeps the
    ''' caller's value when there is no signature.
    ''' </summary>
    Private Shared Function EsPdfFirmado(ByVal pdfValidar As Byte(), ByRef firmadoPor As String) As Boolean

        Dim es_PDF_Firmado As Boolean = False

        Dim reader As New PdfReader(pdfValidar)

        Dim af As AcroFields = reader.AcroFields

        For Each name As String In af.GetSignatureNames()

            Dim pk As PdfPKCS7 = af.VerifySignature(name)

            firmadoPor = pk.SignName

            es_PDF_Firmado = True

        Next

        EsPdfFirmado = es_PDF_Firmado

    End Function

    ''' <summary>
    ''' Removes the appearance, appearance state, value, default value, seed value and field flags
    ''' from a field dictionary, leaving the rest of the dictionary in place.
    ''' </summary>
    Private Shared Sub ClearSignatureDictionary(ByVal dic As PdfDictionary)

        dic.Remove(PdfName.AP)
        dic.Remove(PdfName.AS)
        dic.Remove(PdfName.V)
        dic.Remove(PdfName.DV)
        dic.Remove(PdfName.SV)
        dic.Remove(PdfName.FF)

    End Sub

    ''' <summary>
    ''' Removes every signature field from src and writes the result to dest.
    ''' </summary>
    Public Shared Sub QuitarSignatures(ByVal src As String, ByVal dest As String)

        Dim reader As New PdfReader(src)
        Dim output As New MemoryStream()
        output.SetLength(0)

        Dim signaturesNames As IList(Of String) = reader.AcroFields.GetSignatureNames()
        Dim form As AcroFields = reader.AcroFields
        ' The fields are removed from the reader's form before the stamper is created, so the full
        ' rewrite in stp.Close no longer includes them. A document with no signature fields is
        ' written back unchanged.
        If Not signaturesNames Is Nothing AndAlso signaturesNames.Count > 0 Then
            For Each field As String In signaturesNames
                form.RemoveField(field)
            Next field
        End If
        Dim stp As New PdfStamper(reader, output)
        stp.Close()
        System.IO.File.WriteAllBytes(dest, output.ToArray())
    End Sub

End Class
