' Reads PDFs through iTextSharp in several ways: it pulls embedded image streams out as standalone
' image files, counts them, reads a page's size and label, turns page annotations into positioned
' text entries, tokenises content streams into name/string pairs, and splits a document into
' one-page files. Every image overload, whether it takes bytes or a path, ends in ExtreureImatges.
' A page number above zero first goes through Utiles.ObtenerPaginaComoPDF, which yields a one-page
' PDF, so only that page's images are seen. The shared field lista is cleared and refilled by
' LeerPDfCrearlistaTags and handed out by CrearListaTEXTO, so every caller of CrearListaTEXTO
' holds the same list object.
Option Explicit On
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Galvelor.SytaRio.Estructuras

Partial Public Class SytaRioLee
    ''' <summary>
    ''' Set to True by both ObtenerNumeroImagenes overloads before counting, and not reset anywhere
    ''' in this class.
    ''' </summary>
    Public Shared calNumeroImagenes As Boolean
    ''' <summary>
    ''' One list shared by all calls. LeerPDfCrearlistaTags clears it at the start of each run, so a
    ''' list returned earlier by CrearListaTEXTO changes under its holder on the next call.
    ''' </summary>
    Private Shared lista As New List(Of System.Collections.DictionaryEntry)
    ''' <summary>
    ''' Uses ToArray, so the whole stream is examined regardless of its Position. The result is True
    ''' only when the text obtained for those bytes is neither Nothing nor an empty string.
    ''' </summary>
    Public Shared Function ObtenerEsPDFConTexto(ioStream As System.IO.MemoryStream) As Boolean
        If String.IsNullOrEmpty(ObtenerTextoListener(ioStream.ToArray)) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' numeroPagina is 1-based. Any value of 0 or below, including the default, selects every image
    ''' in the document instead of a single page.
    ''' </summary>
    Public Shared Function ObtenerImagenes(ioStream As Byte(), Optional numeroPagina As Integer = 0) As List(Of ImagenLeida)
        If numeroPagina > 0 Then
            Return ObtenerImagen(ioStream, numeroPagina)
        Else
            Return ObtenerTodasImagenes(ioStream)
        End If
    End Function
    ''' <summary>
    ''' The reader is opened only to learn the page count. ExtractImagesFromPDF is then called once
    ''' per page, from 1 to NumberOfPages, with the same source path, and the reader is closed after
    ''' the loop.
    ''' </summary>
    Public Shared Sub ExtraerImagesFromPDF(sourcePdf As String, outputPath As String)
        Dim reader As PdfReader = New PdfReader(sourcePdf)
        For i As Integer = 1 To reader.NumberOfPages
            ExtractImagesFromPDF(sourcePdf, outputPath, i)
        Next
        reader.Close()

    End Sub
    ''' <summary>
    ''' The page is cut out as its own PDF first, so ExtreureImatges only sees objects belonging to
    ''' that one-page document.
    ''' </summary>
    Private Shared Function ObtenerImagen(ioStream As Byte(), numeroPagina As Integer) As List(Of ImagenLeida)
        Return ExtreureImatges(Utiles.ObtenerPaginaComoPDF(ioStream, numeroPagina))
    End Function
    Private Shared Function ObtenerTodasImagenes(ioStream As Byte()) As List(Of ImagenLeida)
        Return ExtreureImatges(ioStream)
    End Function
    ''' <summary>
    ''' The count is the Count of a full extraction, so counting costs as much as extracting,
    ''' including the JPEG re-encoding of Flate images.
    ''' </summary>
    Public Shared Function ObtenerNumeroImagenes(ioStream As Byte(), Optional numeroPagina As Integer = 0) As Integer
        calNumeroImagenes = True
        If numeroPagina > 0 Then
            Return ObtenerNumeroImagen(ioStream, numeroPagina)
        Else
            Return ObtenerNumeroTodasImagenes(ioStream)
        End If
    End Function
    Private Shared Function ObtenerNumeroImagen(ioStream As Byte(), numeroPagina As Integer) As Integer
        Return ExtreureImatges(Utiles.ObtenerPaginaComoPDF(ioStream, numeroPagina)).Count
    End Function

    Private Shared Function ObtenerNumeroTodasImagenes(ioStream As Byte()) As Integer
        Return ExtreureImatges(ioStream).Count
    End Function
    ''' <summary>
    ''' Same routing as the byte overload. The whole file is read into memory with File.ReadAllBytes
    ''' before anything is parsed.
    ''' </summary>
    Public Shared Function ObtenerImagenes(PathPdf As String, Optional numeroPagina As Integer = 0) As List(Of ImagenLeida)
        If numeroPagina > 0 Then
            Return ObtenerImagen(PathPdf, numeroPagina)
        Else
            Return ObtenerTodasImagenes(PathPdf)
        End If
    End Function
    Private Shared Function ObtenerImagen(PathPdf As String, numeroPagina As Integer) As List(Of ImagenLeida)
        Return ExtreureImatges(Utiles.ObtenerPaginaComoPDF(System.IO.File.ReadAllBytes(PathPdf), numeroPagina))
    End Function
    Private Shared Function ObtenerTodasImagenes(PathPdf As String) As List(Of ImagenLeida)
        Return ExtreureImatges(System.IO.File.ReadAllBytes(PathPdf))
    End Function
    Public Shared Function ObtenerNumeroImagenes(PathPdf As String, Optional numeroPagina As Integer = 0) As Integer
        calNumeroImagenes = True
        If numeroPagina > 0 Then
            Return ObtenerNumeroImagen(PathPdf, numeroPagina)
        Else
            Return ObtenerNumeroTodasImagenes(PathPdf)
        End If
    End Function
    Private Shared Function ObtenerNumeroImagen(PathPdf As String, numeroPagina As Integer) As Integer
        Return ExtreureImatges(Utiles.ObtenerPaginaComoPDF(System.IO.File.ReadAllBytes(PathPdf), numeroPagina)).Count
    End Function

    Private Shared Function ObtenerNumeroTodasImagenes(PathPdf As String) As Integer
        Return ExtreureImatges(System.IO.File.ReadAllBytes(PathPdf)).Count
    End Function
    ''' <summary>
    ''' Upper-cases the argument and returns the first encoder whose FormatDescription equals it
    ''' exactly. For example, "jpeg" is compared as "JPEG". If no encoder matches, the result is
    ''' Nothing.
    ''' </summary>
    Private Shared Function GetImageEncoder(ByVal imageType As String) As ImageCodecInfo
        imageType = imageType.ToUpperInvariant()
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = ImageCodecInfo.GetImageEncoders()
        j = 0
        While j < encoders.Length
            If encoders(j).FormatDescription = imageType Then
                Return encoders(j)
            End If
            j = j + 1
        End While
        Return Nothing
    End Function
    ''' <summary>
    ''' Looks up the XObject dictionary inside the page's Resources and collects the indirect
    ''' entries whose Subtype is Image. When an entry is a Form or Group, the result of searching
    ''' that object's own resources is returned straight away, in place of the list gathered so far,
    ''' and the remaining keys are not visited. Direct entries are not examined.
    ''' </summary>
    Private Shared Function FindImageInPDFDictionary(pg As PdfDictionary) As List(Of PdfObject)
        Dim imgList As New List(Of PdfObject)
        ' Each level goes through GetPdfObject because Resources and XObject may be indirect
        ' references. When a page has no XObject entry, res is Nothing and an empty list is
        ' returned.
        Dim res As PdfDictionary = CType(PdfReader.GetPdfObject(CType(PdfReader.GetPdfObject(pg.Get(PdfName.RESOURCES)), PdfDictionary).Get(PdfName.XOBJECT)), PdfDictionary)

        ' Only the XObject lookup is checked for Nothing here; the cast of Resources above assumes
        ' the page has a Resources entry.
        If (res IsNot Nothing) Then
            For Each element As PdfName In res.Keys
                Dim obj As PdfObject = res.Get(element)
                If (obj.IsIndirect) Then
                    Dim tg As PdfDictionary = CType(PdfReader.GetPdfObject(obj), PdfDictionary)
                    Dim type As PdfName = CType(PdfReader.GetPdfObject(tg.Get(PdfName.SUBTYPE)), PdfName)
                    If (PdfName.IMAGE.Equals(type)) Then
                        imgList.Add(obj)
                    Else
                        If (PdfName.FORM.Equals(type)) Then
                            Return FindImageInPDFDictionary(tg)
                        Else
                            If (PdfName.GROUP.Equals(type)) Then
                                Return FindImageInPDFDictionary(tg)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return imgList
    End Function
    ''' <summary>
    ''' Walks every object in the cross-reference table rather than the page tree. Images therefore
    ''' come back in object-number order, each image stream appears once however many pages use it,
    ''' and any image stream in the table is returned whether or not a page draws it.
    ''' </summary>
    Public Shared Function ExtreureImatges(ioStream As Byte()) As List(Of ImagenLeida)
        Dim listaimatges As New List(Of ImagenLeida)
        Dim reader As PdfReader = New PdfReader(ioStream)
        Dim xrefIndex As Integer = 0
        Dim lngImageNumber As Integer = 0
        Dim xrefCounter As Integer = 0
        Dim LaImatge As Object
        ' amples, alts, esUnBit and longitudsDades are parallel arrays indexed by lngImageNumber.
        ' Each one grows with ReDim Preserve when the matching key of the current image is met, so
        ' all of them describe the same image at a given index.
        Dim alts(0) As Double
        Dim amples(0) As Double
        Dim longitudsDades(0) As Integer
        Dim esUnBit(0) As Boolean
        Dim borrC As Double
        Dim lobjStreams As Integer()
        ' strmImage is indexed by xrefCounter. That counter rises exactly when an image is found,
        ' just as lngImageNumber rises once per added image, so strmImage(lngImageNumber) is
        ' always the stream being handled.
        Dim strmImage As PdfStream() = New PdfStream(0) {}
        Dim x As Integer
        Dim lobjXref As Integer()
        Dim xref As PdfObject
        Dim stream As PdfStream = Nothing
        Dim strmKeys As PdfName()
        Dim pName As PdfName

        Dim objImat As New List(Of System.Drawing.Image)
        ' Declared outside the loop, so an image stream with no /Filter key inherits the filter
        ' value of the previous image.
        Dim tipofiltre As TipoCompresioImatge.eTipusCompressioImatge
        Dim objFile As Object
        Dim PathImatge As String 'Path de la imatge


        Dim llegio As Boolean
        Dim raf As RandomAccessFileOrArray = Nothing
        Try
            ' The reader is built over the in-memory bytes through RandomAccessFileOrArray, with
            ' no owner password.
            raf = New RandomAccessFileOrArray(ioStream)
            reader = New PdfReader(raf, Nothing)

            ' Indexes run from 0 to XrefSize - 1. GetPdfObject returns Nothing for free entries,
            ' and those are skipped by the While condition.
            For xrefIndex = 0 To reader.XrefSize - 1
                xref = reader.GetPdfObject(xrefIndex)
                ' Used as a single-pass block: every path out ends in Exit While, so it runs at
                ' most once per object. It lets non-streams and non-image streams leave early.
                While xref IsNot Nothing
                    If (Not xref.IsStream()) Then
                        Exit While
                    End If
                    Dim stream2 As PRStream = DirectCast(xref, PRStream)
                    ' The keys are copied into an array first, so the loop walks a fixed snapshot
                    ' while xref is reused below.
                    ReDim strmKeys(stream2.Keys.Count - 1)
                    stream2.Keys.CopyTo(strmKeys, 0)
                    llegio = False
                    For Each pName In strmKeys
                        ' xref now holds each key's value instead of the stream. That is harmless
                        ' because the While block is always exited after this pass.
                        xref = stream2.Get(pName)
                        Dim s As String = xref.ToString()
                        Dim s1 As String = pName.ToString()
                        Dim s2 As String = xref.ToString()

                        ' Width and Height are stored as Double through implicit conversion of the
                        ' value's text; for example, "2480" becomes 2480.
                        If pName.ToString = "/Width" Then
                            ReDim Preserve amples(lngImageNumber)
                            amples(lngImageNumber) = xref.ToString
                        End If
                        If pName.ToString = "/Height" Then
                            ReDim Preserve alts(lngImageNumber)
                            alts(lngImageNumber) = xref.ToString
                        End If
                        If pName.ToString = "/BitsPerComponent" Then
                            ReDim Preserve esUnBit(lngImageNumber)
                            ' A BitsPerComponent of 1 marks bilevel data. Together with a CCITT
                            ' filter, this is what selects the TIFF branch below.
                            If CDbl(xref.ToString) = 1 Then
                                esUnBit(lngImageNumber) = True
                            Else
                                esUnBit(lngImageNumber) = False
                            End If
                        End If

                        ' Only streams whose Subtype is /Image are kept. Fonts, forms and content
                        ' streams leave at the llegio check after the loop.
                        If pName.ToString = "/Subtype" AndAlso xref.ToString = "/Image" Then
                            llegio = True
                            System.Array.Resize(strmImage, xrefCounter + 1)
                            strmImage(xrefCounter) = stream2
                            xrefCounter = xrefCounter + 1
                        End If

                        ' DCTDecode maps to JPEG and CCITTFaxDecode to TIF. FlateDecode, any other
                        ' name and a filter array (whose text is not one of these three names) all
                        ' map to FLATE.
                        If pName.ToString = "/Filter" Then
                            If xref.ToString = "/DCTDecode" Then
                                tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.JPEG
                            ElseIf xref.ToString = "/FlateDecode" Then
                                tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.FLATE
                            ElseIf xref.ToString = "/CCITTFaxDecode" Then
                                tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.TIF
                            Else
                                tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.FLATE
                            End If
                        End If
                    Next
                    If Not llegio Then Exit While
                    Dim mst As New IO.MemoryStream
                    mst.SetLength(0)
                    Dim bytes As Byte() = Nothing

                    ' JPEG and TIF take the raw, still-compressed stream bytes. FLATE uses
                    ' GetStreamBytes, which applies the decode filters and yields raw pixel bytes.
                    If tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.JPEG Then
                        bytes = PdfReader.GetStreamBytesRaw(CType(strmImage(lngImageNumber), PRStream))
                    ElseIf tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.FLATE Then
                        bytes = PdfReader.GetStreamBytes(CType(strmImage(lngImageNumber), PRStream))
                    ElseIf tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.TIF Then
                        bytes = PdfReader.GetStreamBytesRaw(CType(strmImage(lngImageNumber), PRStream))
                    End If

                    Dim imagenNueva As New ImagenLeida
                    ' Makes sure esUnBit has an entry for this image even when the stream had no
                    ' BitsPerComponent key; the new entry is False.
                    ReDim Preserve esUnBit(lngImageNumber)
                    ' The TIFF branch needs a BitsPerComponent of 1 and CCITT fax data.
                    ' The G4 header is built from this image's Width, Height and data length and
                    ' written ahead of the data. For example, 2480 x 3508 with 50000 bytes of data
                    ' gives a header describing those values, then the 50000 bytes.
                    If esUnBit(lngImageNumber) = True AndAlso tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.TIF Then
                        ' The data length is recorded before the header is built because the
                        ' header must state how many data bytes follow it.
                        ReDim Preserve longitudsDades(lngImageNumber)
                        longitudsDades(lngImageNumber) = bytes.Length
                        Dim tifheader As Byte() = EvneniaCreaTif.CreaTifHeaderCcitG4(amples(lngImageNumber), alts(lngImageNumber), longitudsDades(lngImageNumber), 0, 0)
                        mst.Write(tifheader, 0, tifheader.Length)
                        imagenNueva.Extension = TipoExtensionImagen.eTipoExtension.TIF
                    ElseIf tipofiltre = TipoCompresioImatge.eTipusCompressioImatge.FLATE AndAlso Not esUnBit(lngImageNumber) Then
                        ' Flate data are the decoded pixels, one byte per component in rows of grey
                        ' or RGB, so they are written out as a JPEG to match the extension.
                        imagenNueva.Extension = TipoExtensionImagen.eTipoExtension.JPG
                        ' components is bytes per pixel, inferred from the total length. For
                        ' example, a 100 x 50 image with 15000 bytes gives 3 (RGB), and one with
                        ' 5000 bytes gives 1 (grey).
                        Dim ample As Integer = CInt(amples(lngImageNumber)), alt As Integer = CInt(alts(lngImageNumber))
                        Dim components As Integer = bytes.Length \ (ample * alt)
                        Using bmp As New Bitmap(ample, alt, PixelFormat.Format24bppRgb)
                            Dim dades As BitmapData = bmp.LockBits(New System.Drawing.Rectangle(0, 0, ample, alt), ImageLockMode.WriteOnly, bmp.PixelFormat)
                            ' The row buffer is sized to Stride, which for 24 bpp is width x 3
                            ' rounded up to a multiple of 4. For example, 101 pixels need 303
                            ' bytes but have a stride of 304, and the extra byte stays 0.
                            Dim fila(dades.Stride - 1) As Byte
                            For y As Integer = 0 To alt - 1
                                For columna As Integer = 0 To ample - 1
                                    ' p is the offset of the pixel's first component. For example,
                                    ' at y = 2 and columna = 5 in a 100-pixel-wide RGB image, p =
                                    ' (2 x 100 + 5) x 3 = 615.
                                    Dim p As Integer = (y * ample + columna) * components
                                    ' Bitmap rows are blue, green, red; grey repeats its byte.
                                    fila(columna * 3) = bytes(p + components - 1)
                                    ' With 3 components, (3 - 1) \ 2 = 1 picks green. With 1
                                    ' component, all three writes read bytes(p), giving grey.
                                    fila(columna * 3 + 1) = bytes(p + (components - 1) \ 2)
                                    fila(columna * 3 + 2) = bytes(p)
                                Next
                                ' Each row is copied, padding included, to Scan0 offset by y x
                                ' Stride.
                                Runtime.InteropServices.Marshal.Copy(fila, 0, IntPtr.Add(dades.Scan0, y * dades.Stride), fila.Length)
                            Next
                            bmp.UnlockBits(dades)
                            ' The bitmap is saved as a complete JPEG file into mst.
                            bmp.Save(mst, ImageFormat.Jpeg)
                        End Using
                        ' bytes is emptied so the Write after the branches appends nothing after
                        ' the JPEG just saved.
                        bytes = New Byte() {}
                    Else
                        ' Covers DCT data, bilevel Flate data and CCITT data without a
                        ' BitsPerComponent of 1. These are written unchanged under a JPG
                        ' extension.
                        imagenNueva.Extension = TipoExtensionImagen.eTipoExtension.JPG
                    End If
                    ' For TIF this appends the CCITT data after the header; for the raw branch it
                    ' writes the whole image.
                    mst.Write(bytes, 0, bytes.Length)
                    ' Capacity is trimmed to Length so that GetBuffer returns an array exactly as
                    ' long as the data, with no trailing unused bytes.
                    mst.Capacity = Convert.ToInt32(mst.Length)
                    imagenNueva.Imagen = mst.GetBuffer

                    listaimatges.Add(imagenNueva)
                    ' Advanced only after an image is added, which keeps the parallel arrays and
                    ' strmImage aligned.
                    lngImageNumber = lngImageNumber + 1
                    Exit While
                End While
            Next
            reader.Close()
            raf.Close()
            reader = Nothing
            raf = Nothing
            Return listaimatges
        Catch ex As Exception
            ' Any failure reaches the caller as it is, rather than a partial or empty list.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the shared lista object itself, not a copy, after LeerPDfCrearlistaTags has cleared
    ''' and refilled it.
    ''' </summary>
    Public Shared Function CrearListaTEXTO(ByVal fichero As Byte()) As List(Of System.Collections.DictionaryEntry)
        LeerPDfCrearlistaTags(fichero)


        Return lista
    End Function
    Public Shared Function ObtenerTextoXML(ByVal fichero As Byte()) As Byte()
        Throw New Exception("no comprobado")

    End Function
    ''' <summary>
    ''' Delegates to ObtenerTextoSTring with the same bytes.
    ''' </summary>
    Public Shared Function ObtenerTextoListener(ByVal fichero As Byte()) As String
        Return ObtenerTextoSTring(fichero)

    End Function
    Public Shared Function ObtenerTextoSTring(ByVal fichero As Byte()) As String
        Return Nothing

    End Function
    ''' <summary>
    ''' GetPageSize returns the page box without applying rotation. Page labels are a 0-based array,
    ''' so page n uses etiquetas(n - 1). A document with no labels leaves Etiqueta unset.
    ''' </summary>
    Public Shared Function ObtenerPagina(fichero As String, numeroPagina As Integer) As Pagina
        Dim reader = New PdfReader(fichero)
        Dim oPagina As New Pagina
        oPagina.TamanoPagina = reader.GetPageSize(numeroPagina)
        Dim etiquetas As String() = PdfPageLabels.GetPageLabels(reader)
        If etiquetas IsNot Nothing Then
            oPagina.Etiqueta = etiquetas(numeroPagina - 1)
        End If
        reader.Close()
        Return oPagina

    End Function
    ''' <summary>
    ''' Starts from a new empty list, which ObtenerTextoPDF receives along with the file and page.
    ''' </summary>
    Public Shared Function ObtenerTexto(fichero As String, numeroPagina As Integer) As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)

        Dim textPosicioImatge As New List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
        Return ObtenerTextoPDF(textPosicioImatge, fichero, numeroPagina)

    End Function
    ''' <summary>
    ''' Annotation entries are appended to the list returned by ObtenerTextoPDF, so the result is
    ''' that list with the annotations added after it.
    ''' </summary>
    Public Shared Function ObtenerTextoConAnotaciones(fichero As String, numeroPagina As Integer) As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)

        Dim textPosicioImatge As New List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
        Return ObtenerAnotacionesPDF(ObtenerTextoPDF(textPosicioImatge, fichero, numeroPagina), fichero, numeroPagina)

    End Function
    ''' <summary>
    ''' Annotations only, collected into a new empty list.
    ''' </summary>
    Public Shared Function ObtenerAnotaciones(fichero As String, numeroPagina As Integer) As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)

        Dim textPosicioImatge As New List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
        Return ObtenerAnotacionesPDF(textPosicioImatge, fichero, numeroPagina)

    End Function
    Private Shared Function ObtenerTextoPDF(textPosicioImatge As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion), fichero As String, numeroPagina As Integer) As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
        Return Nothing
    End Function
    ''' <summary>
    ''' For each entry in the page's /Annots array, builds one TextoPosicion from its Contents, DS
    ''' style string and Rect, appends it to the list passed in, and returns that same list. A page
    ''' without /Annots returns the list unchanged.
    ''' </summary>
    Private Shared Function ObtenerAnotacionesPDF(textPosicioImatge As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion), fichero As String, numeroPagina As Integer) As List(Of Galvelor.SytaRio.Estructuras.TextoPosicion)
        Dim reader = New PdfReader(fichero)
        Dim arrayAnotaciones As PdfArray = reader.GetPageN(numeroPagina).GetAsArray(PdfName.ANNOTS)

        If arrayAnotaciones IsNot Nothing Then
            For index = 0 To arrayAnotaciones.Size - 1
                Dim anotacion As PdfDictionary = PdfReader.GetPdfObject(arrayAnotaciones(index))
                Dim contentAnotacio As PdfString = PdfReader.GetPdfObject(anotacion.Get(PdfName.CONTENTS))

                ' The default style used when there is no DS entry: traducirALturaFont reads 8
                ' from it, and traducirFuenteAnotacion maps it to ARIAL.
                Dim fuente As String = "arial 8 pt;"
                Try
                    ' The raw text of the DS entry is kept and parsed later for size and family.
                    Dim namefuente As PdfObject = PdfReader.GetPdfObject(anotacion.Get(PdfName.DS))
                    If namefuente IsNot Nothing Then
                        fuente = namefuente.ToString
                    End If
                Catch ex As Exception
                    Throw
                End Try


                ' Rect is read as [x0 y0 x1 y1], one element at a time through its text form.
                Dim rectangulo_x0 As String = CType(PdfReader.GetPdfObject(anotacion.Get(PdfName.RECT)), PdfArray).ArrayList(0).ToString()
                ' The dot is swapped for the current culture's decimal separator before CDbl, so
                ' "12.5" parses as 12.5 under any culture.
                rectangulo_x0 = rectangulo_x0.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                Dim RectP1 As Point
                RectP1.X = CDbl(rectangulo_x0)
                Dim rectangulo_y0 As String = CType(PdfReader.GetPdfObject(anotacion.Get(PdfName.RECT)), PdfArray).ArrayList(1).ToString()
                rectangulo_y0 = rectangulo_y0.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                RectP1.Y = CDbl(rectangulo_y0)
                Dim rectangulo_x1 As String = CType(PdfReader.GetPdfObject(anotacion.Get(PdfName.RECT)), PdfArray).ArrayList(2).ToString()
                rectangulo_x1 = rectangulo_x1.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                Dim RectP2 As Point
                RectP2.X = CDbl(rectangulo_x1)
                Dim rectangulo_y1 As String = CType(PdfReader.GetPdfObject(anotacion.Get(PdfName.RECT)), PdfArray).ArrayList(3).ToString()
                rectangulo_y1 = rectangulo_y1.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                RectP2.Y = CDbl(rectangulo_y1)

                ' Width and height are corner differences. For example, Rect [100 700 300 720]
                ' gives X 100, Y 700, Width 200 and Height 20.
                Dim rec As New Rectangle
                rec.X = RectP1.X
                rec.Y = RectP1.Y
                rec.Width = RectP2.X - RectP1.X
                rec.Height = RectP2.Y - RectP1.Y

                Dim det As New TextoPosicion
                ' The rectangle height is the font size unless the style string yields a positive
                ' size, which then replaces both the size and the height. For example, "arial 8
                ' pt;" sets both to 8.
                det.FuenteTamano = rec.Height
                Dim alturaFuente As Integer = traducirALturaFont(fuente)
                If alturaFuente > 0 Then
                    det.FuenteTamano = alturaFuente
                    rec.Height = alturaFuente
                End If
                det.Rect = rec
                If contentAnotacio IsNot Nothing Then
                    det.Text = contentAnotacio.ToUnicodeString
                End If

                det.FuenteTipo = CInt(traducirFuenteAnotacion(fuente))
                ' These flags are set the same way for every annotation.
                det.textEscribir = True
                det.TextVisible = True
                det.TextElevacion = 0
                textPosicioImatge.Add(det)
            Next

        End If
        reader.Close()
        Return textPosicioImatge

    End Function
    ''' <summary>
    ''' Scans the text before the first ";" and appends each digit to a leading "0". It stops at the
    ''' first non-digit once the value is above zero. For example, "Helvetica 12pt" gives "012",
    ''' which is 12. Text with no digits gives 0, which tells the caller to keep the rectangle
    ''' height.
    ''' </summary>
    Private Shared Function traducirALturaFont(fuente As String)
        Dim strFuenteAltura As String = "0"
        For Each char1 As Char In fuente.Split(";")(0)
            If IsNumeric(char1) Then
                strFuenteAltura = strFuenteAltura + char1
            End If
            If CInt(strFuenteAltura) > 0 AndAlso Not IsNumeric(char1) Then Exit For
        Next
        Return CInt(strFuenteAltura)
    End Function
    ''' <summary>
    ''' Upper-cases the style and checks for COURIER, HELVETICA, TIMES_ROMAN, SYMBOL and then ARIAL,
    ''' in that order; the first match wins. When nothing matches, the result is ARIAL.
    ''' </summary>
    Private Shared Function traducirFuenteAnotacion(fuente As String)
        If fuente.ToUpper.Contains("COURIER") Then
            Return TipoFuente.eTipofuente.COURIER
        End If
        If fuente.ToUpper.Contains("HELVETICA") Then
            Return TipoFuente.eTipofuente.HELVETICA
        End If
        If fuente.ToUpper.Contains("TIMES_ROMAN") Then
            Return TipoFuente.eTipofuente.TIMES_ROMAN
        End If
        If fuente.ToUpper.Contains("SYMBOL") Then
            Return TipoFuente.eTipofuente.SYMBOL
        End If
        If fuente.ToUpper.Contains("ARIAL") Then
            Return TipoFuente.eTipofuente.ARIAL
        End If
        Return TipoFuente.eTipofuente.ARIAL
    End Function
    Private Shared Function ObtenerCampoValorPDF(Pdf As String)
        Dim Reader = New PdfReader(Pdf)

        For Each skey As String In Reader.AcroFields.Fields.Keys
        Next
    End Function
    ''' <summary>
    ''' Writes a UTF-8 XML declaration, then reads the input back into its own array, decodes it as
    ''' UTF-8, replaces escapes through AsciiHex_A_Simbolo and appends the result. For non-empty
    ''' input the first Read fills the whole array and the next returns 0, so the body runs once.
    ''' Empty input yields only the declaration.
    ''' </summary>
    Private Shared Function FormatDecoding(pdf As Byte()) As Byte()
        Try
            Dim memoryStream As New IO.MemoryStream(pdf)
            Dim AsciiDeCoding As New System.Text.UTF8Encoding
            Dim mst As New IO.MemoryStream()
            mst.SetLength(0)
            Dim AsciiEncoding As New System.Text.UTF8Encoding
            Dim header() As Byte
            header = AsciiEncoding.GetBytes("<?xml version=" + Chr(34) + "1.0" + Chr(34) + " encoding=" + Chr(34) + "UTF-8" + Chr(34) + " ?>" + vbCrLf)
            mst.Write(header, 0, header.Length)

            While memoryStream.Read(pdf, 0, pdf.Length) > 0
                Dim strPoder As String
                Dim ByteDeCoding() As Byte

                strPoder = AsciiDeCoding.GetString(pdf)


                strPoder = AsciiHex_A_Simbolo(strPoder)

                ByteDeCoding = AsciiEncoding.GetBytes(strPoder)
                mst.Write(ByteDeCoding, 0, ByteDeCoding.Length)
            End While
            mst.Close()
            ' MemoryStream.ToArray still works after Close, so the written bytes are returned.
            Return mst.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs the replacements one after another, each on the previous result. Order matters:
    ''' "&amp;#201;" contains "#20" and is turned into "É" before the final "#20" to "_"
    ''' replacement, so it never becomes "&amp;_1;".
    ''' </summary>
    Private Shared Function AsciiHex_A_Simbolo(sContingutPDF As String) As String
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
        sContingutPDF = sContingutPDF.Replace("&#194;", "Â")
        sContingutPDF = sContingutPDF.Replace("c2;", "Â")
        sContingutPDF = sContingutPDF.Replace("&#196;", "Ä")
        sContingutPDF = sContingutPDF.Replace("c4;", "Ä")
        sContingutPDF = sContingutPDF.Replace("&#202;", "Ê")
        sContingutPDF = sContingutPDF.Replace("ca;", "Ê")
        sContingutPDF = sContingutPDF.Replace("&#203;", "Ë")
        sContingutPDF = sContingutPDF.Replace("ce;", "Ë")
        sContingutPDF = sContingutPDF.Replace("&#206;", "Î")
        sContingutPDF = sContingutPDF.Replace("ca;", "Î")
        sContingutPDF = sContingutPDF.Replace("&#207;", "Ï")
        sContingutPDF = sContingutPDF.Replace("cf;", "Ï")
        sContingutPDF = sContingutPDF.Replace("&#212;", "Ô")
        sContingutPDF = sContingutPDF.Replace("d4;", "Ô")
        sContingutPDF = sContingutPDF.Replace("&#216;", "Ö")
        sContingutPDF = sContingutPDF.Replace("d6;", "Ö")
        sContingutPDF = sContingutPDF.Replace("&#219;", "Û")
        sContingutPDF = sContingutPDF.Replace("db;", "Û")
        sContingutPDF = sContingutPDF.Replace("&#220;", "Ü")
        sContingutPDF = sContingutPDF.Replace("dc;", "Ü")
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
        sContingutPDF = sContingutPDF.Replace("#e2", "â")
        sContingutPDF = sContingutPDF.Replace("&#226;", "â")
        sContingutPDF = sContingutPDF.Replace("#e4", "ä")
        sContingutPDF = sContingutPDF.Replace("&#228;", "ä")
        sContingutPDF = sContingutPDF.Replace("#ea", "ê")
        sContingutPDF = sContingutPDF.Replace("&#234;", "ê")
        sContingutPDF = sContingutPDF.Replace("#eb", "ë")
        sContingutPDF = sContingutPDF.Replace("&#235;", "ë")
        sContingutPDF = sContingutPDF.Replace("#ee", "î")
        sContingutPDF = sContingutPDF.Replace("&#238;", "î")
        sContingutPDF = sContingutPDF.Replace("#ef", "ï")
        sContingutPDF = sContingutPDF.Replace("&#239;", "ï")
        sContingutPDF = sContingutPDF.Replace("#f4", "ô")
        sContingutPDF = sContingutPDF.Replace("&#244;", "ô")
        sContingutPDF = sContingutPDF.Replace("#f6", "ö")
        sContingutPDF = sContingutPDF.Replace("&#246;", "ö")
        sContingutPDF = sContingutPDF.Replace("#fb", "û")
        sContingutPDF = sContingutPDF.Replace("&#251;", "û")
        sContingutPDF = sContingutPDF.Replace("#fc", "ü")
        sContingutPDF = sContingutPDF.Replace("&#252;", "ü")
        sContingutPDF = sContingutPDF.Replace("#20", "_")
        Return sContingutPDF
    End Function
    ''' <summary>
    ''' Clears the shared list, then tokenises each page's content stream from page 1 onwards. Each
    ''' name token adds an entry keyed and valued by itself and becomes the current key. Each string
    ''' token is added under the most recent name, which carries over between pages. Strings seen
    ''' before any name are keyed by String.Empty.
    ''' </summary>
    Private Shared Sub LeerPDfCrearlistaTags(ByVal fichero As Byte())
        Try
            lista.Clear()
            Dim CODIGO As String = String.Empty
            Dim BufPdfText As String = String.Empty
            Dim Reader = New PdfReader(fichero)
            Dim nPginas As Integer = Reader.NumberOfPages

            For i As Integer = 1 To nPginas
                Dim objTk As New PRTokeniser(Reader.GetPageContent(i))
                ' Numbers and operators do not change the key. For example, in "/F1 12 Tf (Hola)
                ' Tj", Hola is stored under the value of the F1 name token.
                While objTk.NextToken
                    If objTk.TokenType = PRTokeniser.TK_NAME Then
                        CODIGO = objTk.StringValue
                        CreaElemtoLista(CODIGO, CODIGO)
                    End If
                    If objTk.TokenType = PRTokeniser.TK_STRING Then
                        CreaElemtoLista(CODIGO, objTk.StringValue)
                    End If
                End While
            Next
        Catch ex As Exception
            ' On failure the exception reaches the caller, and lista keeps whatever entries were
            ' added before the error.
            Throw
        End Try
    End Sub
    Private Shared Sub CreaElemtoLista(codigo As String, valor As String)
        lista.Add(New DictionaryEntry(codigo, valor))
    End Sub
    ''' <summary>
    ''' Writes each page as outputPath\n.pdf, with n as the 1-based page number; FileMode.Create
    ''' overwrites any existing file. The return value is the page count, which equals the number of
    ''' files written.
    ''' </summary>
    Public Shared Function SplitAndSave(ByVal inputPath As String, ByVal outputPath As String) As Integer
        Dim infoInputPath As New System.IO.FileInfo(inputPath)
        Dim fileNameNoExtension As String = System.IO.Path.GetFileNameWithoutExtension(infoInputPath.Name)
        Dim reader As New PdfReader(inputPath)

        For i As Integer = 1 To reader.NumberOfPages

            Dim documentFileName As String = i.ToString & ".pdf"
            Dim document As New iTextSharp.text.Document()
            Dim copy As New PdfCopy(document, New System.IO.FileStream(outputPath & "\" & documentFileName, System.IO.FileMode.Create))

            ' The document must be open before pages can be added. Closing it completes the
            ' one-page file before the next page starts.
            document.Open()
            copy.AddPage(copy.GetImportedPage(reader, i))
            document.Close()

        Next
        reader.Close()
        Return reader.NumberOfPages
    End Function
End Class
