Imports Galvelor.SytaRio.Estructuras
Imports iTextSharp.text
Imports iTextSharp.text.pdf

''' <summary>
''' Sample generators that write to sNombreArchivo. Each method overwrites that file.
''' </summary>
Public Class EvneniaTabla

    Dim sNombreArchivo As String = "Z:/usr/demo/bustia/inscripciones.pdf"


    Private pdfMS As System.IO.MemoryStream
    Private imgItext As iTextSharp.text.Image
    Private imgSDW As System.Drawing.Image
    Private imatgeSDW As System.Drawing.Image
    Private imatgeSDW_VTdpi As Integer
    Private imatgeSDW_HZdpi As Integer

    ''' <summary>
    ''' Shared between GerneraColumna calls. Each call stores its final YLine here, so the next
    ''' column's position depends on call order.
    ''' </summary>
    Private PosicionY As Integer = 50

    Private cb As PdfContentByte = Nothing
    Function createFirstTable() As PdfPTable
        Dim table As New PdfPTable(3)
        Dim cell As PdfPCell

        ' we add a cell with colspan 3
        cell = New PdfPCell(New Phrase("Galvelor ha resuelto, en un solo diseño, los problemas históricos de la digitalización de libros. Con razón, los documentalistas responsables de fondos valiosos ponían graves reparos a los proyectos de digitalización de documentos encuadernados, a la vista del maltrato al que serían sometidos los libros por los escáneres al uso."))
        ' Spans the full first row.
        cell.Colspan = 3
        table.AddCell(cell)
        cell = New PdfPCell(New Phrase("Cell with rowspan 2"))
        ' Takes two of the three columns of row two. The next AddCell fills the third, and the
        ' last three fill row three.
        cell.Colspan = 2
        table.AddCell(cell)
        ' we add the four remaining cells with addCell()
        table.AddCell("row 1; cell 1")
        table.AddCell("row 1; cell 2")
        table.AddCell("row 2; cell 1")
        table.AddCell("row 2; cell 2")
        Return table
    End Function


    Sub provaCols()

        ' se podria imprimir en columnas
        Dim columnaTexto As iTextSharp.text.pdf.ColumnText
        Dim status As Integer = 0

        Dim text As String = "iText ® is a library that allows you to create and manipulate PDF documents. It enables developers looking to enhance web- and other applications with dynamic PDF document generation and/or manipulation."
        Dim doc As Document = New Document
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New System.IO.FileStream(sNombreArchivo, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))
        Dim t As Paragraph

        ' Abrimos el documento
        doc.Open()
        columnaTexto = New iTextSharp.text.pdf.ColumnText(writer.DirectContent)
        ' The column runs from x 36 to 400 and y 36 to 792. The y line stays where the previous Go
        ' stopped, so each paragraph is drawn below the last.
        columnaTexto.SetSimpleColumn(36, 36, 400, 792)
        Dim i As Integer = 0
        While i < 5
            t = New Paragraph(text)
            t.SpacingAfter = 0
            columnaTexto.AddElement(t)
            status = columnaTexto.Go()
            i += 1
            ' i grows by two per pass, so the loop runs three times (i = 0, 2, 4).
            i += 1
        End While


        ' Se crea una nueva página o se podria crear una segunda  columna.
        doc.NewPage()
        ' HasMoreText(0) is true, so the loop below runs Go at least once.
        status = 0
        columnaTexto = New iTextSharp.text.pdf.ColumnText(writer.DirectContent)
        i = 0
        While (i < 5)
            columnaTexto.AddText(New Phrase(text))
            ' In text mode NEWLINE separates the phrases, and ExtraParagraphSpace adds 6 points at
            ' each new paragraph.
            columnaTexto.AddText(Chunk.NEWLINE)
            i += 1
        End While
        columnaTexto.ExtraParagraphSpace = 6
        While iTextSharp.text.pdf.ColumnText.HasMoreText(status)
            ' The rectangle is set again on each pass before Go fills it.
            columnaTexto.SetSimpleColumn(36, 36, 400, 792)
            status = columnaTexto.Go()
        End While
        doc.Close()

    End Sub

    Public Sub GenerarPDF_ColumnasSeparadas()

        Dim oDoc As iTextSharp.text.Document = New iTextSharp.text.Document(PageSize.A4)
        Dim _pdfw As PdfWriter
        Try
            ' Se crea objeto PdfWriter
            _pdfw = PdfWriter.GetInstance(oDoc, New System.IO.FileStream(sNombreArchivo, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))
            ' Se define que the pdf is tagged
            _pdfw.SetTagged()
            ' Es necesari si se van a definir palabras clave
            _pdfw.UserProperties = True
            ' Se abre documento.
            oDoc.Open()

            'Establecer como direct content
            cb = _pdfw.DirectContent
            oDoc.NewPage()

            'General texto frase
            Dim frase1 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase("Inscripción 1.", iTextSharp.text.FontFactory.GetFont("Helvetica-Bold", 14))
            ' The first column's top is the field's starting value 50 below the page top. Later
            ' columns start at the YLine stored by the previous call.
            GerneraColumna(oDoc, _pdfw, cb, 60, 280, frase1, 0, oDoc.PageSize.Height - PosicionY)

            Dim frase2 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase("El nuevo escáner Bressol resuelve de una vez esos problemas, mejorando a la par la calidad de las imágenes conseguidas.", iTextSharp.text.FontFactory.GetFont("Helvetica", 12))
            ' Example: if the previous column ended at YLine 700, the top here is 700.
            GerneraColumna(oDoc, _pdfw, cb, 60, 530, frase2, 0, PosicionY)


            Dim frase3 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase("Inscripción 2.", iTextSharp.text.FontFactory.GetFont("Courier-Bold", 14))
            GerneraColumna(oDoc, _pdfw, cb, 60, 280, frase3, 0, PosicionY)

            Dim frase4 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase("El libro queda situado en una cuna en forma de V abierta 120º donde reposa en la posición natural de lectura.", iTextSharp.text.FontFactory.GetFont("Courier", 12))
            GerneraColumna(oDoc, _pdfw, cb, 60, 280, frase4, 0, PosicionY)


            oDoc.Close()

        Catch ex As Exception

            If System.IO.File.Exists(sNombreArchivo) Then
                ' Closing the document also closes the FileStream opened with FileShare.None.
                ' Delete needs that before it can remove the partial file.
                If oDoc.IsOpen = True Then oDoc.Close()
                System.IO.File.Delete(sNombreArchivo)
            End If
            Throw New Exception("Error al generar archivo PDF (" & ex.Message & ")")
        Finally
            ' Clears the shared cb field so no later method draws on this document's writer.
            cb = Nothing
            _pdfw = Nothing
            oDoc = Nothing
        End Try


    End Sub


    ''' <summary>
    ''' Flows frase into columns between the two x margins, from altura down to y 80, adding pages
    ''' when needed, and records the end Y in PosicionY. numColumnas must be 0 or 1, the only
    ''' indices of arrayCol.
    ''' </summary>
    Private Sub GerneraColumna(ByRef oDoc As iTextSharp.text.Document, ByRef pdfw As PdfWriter, ByRef cb As PdfContentByte,
                                     MargenIzquierdo As Integer, MargenDerecho As Integer, frase As iTextSharp.text.Phrase, numColumnas As Integer, altura As Integer)
        Try
            ' Two entries. An entry that is not set keeps zero margins.
            Dim arrayCol As stColumna() = New stColumna(1) {}
            Dim status As Integer = 0 'Estado del colummnText
            Dim iColumnas As Integer = 0

            Dim structureTree As PdfStructureTreeRoot = pdfw.StructureTreeRoot
            Dim PDFDiv As PdfStructureElement = New PdfStructureElement(structureTree, New PdfName("Div"))
            Dim PropertiesDiv As PdfDictionary = New PdfDictionary()
            PropertiesDiv.Put(PdfName.LANG, New PdfString("es-es"))

            cb.BeginMarkedContentSequence(PDFDiv)
            cb.BeginText()

            Dim columnaTexto As iTextSharp.text.pdf.ColumnText = New iTextSharp.text.pdf.ColumnText(cb)


            'Definimos los margenes y el espacio en blanco entre las columnas, en este caso son numColumnas columnas, que no necesariamente tienen la misma anchura
            arrayCol(numColumnas).MargenIzquierdo = MargenIzquierdo
            arrayCol(numColumnas).MargenDerecho = MargenDerecho

            'Ahora mientras existan columnas con contenido informado

            'Cargamos la Frase en el control. 
            columnaTexto.AddText(frase)

            'Definimos que el metodo GO() nos pinte las columnas, en el caso de se que imprima mas de una columna hay que definir
            'las columnas que hay .
            While status <> iTextSharp.text.pdf.ColumnText.NO_MORE_TEXT

                ' 20-point leading, justified. The bottom edge is fixed at y 80.
                columnaTexto.SetSimpleColumn(arrayCol(iColumnas).MargenDerecho, 80, arrayCol(iColumnas).MargenIzquierdo, altura, 20, Element.ALIGN_JUSTIFIED)
                ' Go returns NO_MORE_TEXT when all text fits and NO_MORE_COLUMN when the rectangle
                ' is full. The starting status 0 is neither, so the loop runs at least once.
                status = columnaTexto.Go()
                If status = iTextSharp.text.pdf.ColumnText.NO_MORE_TEXT Then
                    'La columna se ha podido pintar completamente, caundo se llega aqui es pq ses sale del bucle
                    'quedan posiciones libres en la columna

                ElseIf status = iTextSharp.text.pdf.ColumnText.NO_MORE_COLUMN Then
                    'No tenemos mas columnas todo el texto no se ha podido pintar salta 
                    iColumnas += 1
                    If iColumnas > (arrayCol.Length - 1) Then
                        'si se llega a este if es que ya no quedan columnas
                        'porque se ha llegado a final de pagina, y es necesari grabar la primera pagina.
                        cb.EndText()
                        ' The text object and the Div sequence are closed before NewPage and
                        ' reopened after, so no page ends with them open.
                        cb.EndMarkedContentSequence()
                        oDoc.NewPage()
                        cb.BeginMarkedContentSequence(PDFDiv)
                        cb.BeginText()
                        ' On A4 with a 36-point top margin this is 842 - 36 = 806.
                        altura = oDoc.PageSize.Height - oDoc.TopMargin
                        iColumnas = 0
                        ' Resets the loop condition for the new page.
                        status = 0
                    End If
                End If
            End While
            'Se guarda la posición de la mitad. Para dejar en linea.
            'se podrian hacer ostras opciones calculas el tamaño de la Y de las imagenes , frase ....
            PosicionY = columnaTexto.YLine

            cb.EndText()
            cb.EndMarkedContentSequence()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same setup as GerneraColumna, but the layout is only measured, not drawn.
    ''' </summary>
    Private Sub GerneraColumnaSimulado(ByRef oDoc As iTextSharp.text.Document, ByRef pdfw As PdfWriter, ByRef cb As PdfContentByte,
                                     MargenIzquierdo As Integer, MargenDerecho As Integer, frase As iTextSharp.text.Phrase, numColumnas As Integer, altura As Integer)
        Dim alternar As Integer
        Try
            Dim status As Integer = 0 'Estado del colummnText
            Dim iColumnas As Integer = 0
            Dim arrayCol As stColumna() = New stColumna(1) {}
            Dim structureTree As PdfStructureTreeRoot = pdfw.StructureTreeRoot
            Dim PDFDiv As PdfStructureElement = New PdfStructureElement(structureTree, New PdfName("Div"))
            Dim PropertiesDiv As PdfDictionary = New PdfDictionary()
            PropertiesDiv.Put(PdfName.LANG, New PdfString("es-es"))

            cb.BeginMarkedContentSequence(PDFDiv)
            cb.BeginText()

            Dim c As iTextSharp.text.pdf.ColumnText = New iTextSharp.text.pdf.ColumnText(cb)


            'Definimos los margenes y el espacio en blanco entre las columnas, en este caso son numColumnas columnas, que no necesariamente tienen la misma anchura
            arrayCol(numColumnas).MargenIzquierdo = MargenIzquierdo
            arrayCol(numColumnas).MargenDerecho = MargenDerecho

            'Ahora mientras existan columnas con contenido informado

            'Cargamos la Frase en el control. 
            c.AddText(frase)

            'Definimos que el metodo GO() nos pinte las columnas, en el caso de se que imprima mas de una columna hay que definir
            'las columnas que hay .
            c.SetSimpleColumn(arrayCol(iColumnas).MargenDerecho, 80, arrayCol(iColumnas).MargenIzquierdo, altura, 20, Element.ALIGN_JUSTIFIED)
            ' Simulation mode: nothing is written to cb.
            c.Go(True)
            If status = iTextSharp.text.pdf.ColumnText.NO_MORE_TEXT Then
                'La columna se ha podido pintar completamente, caundo se llega aqui es pq ses sale del bucle
                'quedan posiciones libres en la columna
                alternar = Math.Abs(alternar - 1)
                If alternar = 0 Then oDoc.NewPage()
                cb.EndText()
                cb.EndMarkedContentSequence()
                oDoc.NewPage()
                cb.BeginMarkedContentSequence(PDFDiv)
                cb.BeginText()
                PosicionY = oDoc.PageSize.Height - oDoc.TopMargin
                iColumnas = 0
            End If

            cb.EndMarkedContentSequence()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes a tagged sample page showing expansion (E), alternate text (Alt) and ActualText
    ''' marks.
    ''' </summary>
    Public Sub TaggedPDF()
        ' Creamos el objeto Document
        Dim oDoc As iTextSharp.text.Document = New iTextSharp.text.Document(PageSize.A4)
        Dim _pdfw As PdfWriter = PdfWriter.GetInstance(oDoc, New System.IO.FileStream(sNombreArchivo, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None))
        ' Se define que the pdf is tagged 
        _pdfw.SetTagged()
        ' Es necesari si se van a definir palabras clave
        _pdfw.UserProperties = True
        ' Se abre documento.
        oDoc.Open()

        'Establecer como direct content
        cb = _pdfw.DirectContent
        oDoc.NewPage()
        'General texto
        Dim bf As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.EMBEDDED)
        Dim bfd As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA_BOLD, BaseFont.CP1252, BaseFont.EMBEDDED)
        Dim cadena As String = "Galvelor ha resuelto, en un solo diseño, los problemas históricos de la digitalización de libros. Con razón, los documentalistas responsables de fondos valiosos ponían graves ➥ " &
            " reparos a los proyectos de digitalización de documentos ➥ encuadernados, a la vista del maltrato al que serían sometidos los libros por los escáneres al uso."
        Dim frase1 As New Paragraph(cadena, FontFactory.GetFont("Helvetica", 12))

        Dim structureTree As PdfStructureTreeRoot = _pdfw.StructureTreeRoot
        Dim PDFDiv As PdfStructureElement = New PdfStructureElement(structureTree, New PdfName("Div"))
        Dim PropertiesDiv As PdfDictionary = New PdfDictionary()
        PropertiesDiv.Put(PdfName.LANG, New PdfString("es-ES"))


        cb.BeginMarkedContentSequence(PDFDiv)
        cb.BeginText()
        ' Text starts 36 points from the left and 788 from the bottom. Each NewlineShowText moves
        ' down by the 18-point leading.
        cb.MoveText(36, 788)
        cb.SetFontAndSize(bf, 12)
        cb.SetLeading(18)
        cb.ShowText("Exemple de Tagged PDF amb accessibilitat. Permet la seva lectura en tenir informació de ")
        cb.NewlineShowText("comprensió pel reader. ")

        cb.NewlineShowText(vbCrLf)
        ' El text es llegit per Reader. 
        Dim properties1 = New PdfDictionary()
        ' E gives the expansion of an abbreviation, so a reader speaks "Doctor" for "Dr.".
        properties1.Put(PdfName.E, New PdfString("Doctor"))
        ' True writes the properties inline in the content stream rather than as a named resource.
        cb.BeginMarkedContentSequence(New PdfName("Span"), properties1, True)
        cb.NewlineShowText("Dr. ")

        cb.ShowText(" es llegeix com Doctor. ")
        cb.NewlineShowText(vbCrLf)
        cb.EndMarkedContentSequence()
        cb.EndText()


        ' An image may not be drawn inside a text object, so this span has none.
        Dim properties = New PdfDictionary()
        properties.Put(PdfName.LANG, New PdfString("es-ES"))
        ' Alt is the text read in place of the image.
        properties.Put(New PdfName("Alt"), New PdfString("Imagen de pruebas"))
        cb.BeginMarkedContentSequence(New PdfName("Span"), properties, True)
        ' La imatge es llegida en la versió TEXT ALT. 
        Dim img1 As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance("Z:/usr/demo/Imgs/jpg/200.jpg")
        ' Keeps the aspect ratio within 1000 x 100. For example, a 400 x 300 image becomes about
        ' 133 x 100.
        img1.ScaleToFit(1000, 100)
        ' Sets the lower-left corner, so an image 100 points high reaches y 720.
        img1.SetAbsolutePosition(36, 620)
        cb.AddImage(img1)
        cb.EndMarkedContentSequence()

        Dim PDFDiv2 As PdfStructureElement = New PdfStructureElement(structureTree, New PdfName("Div2"))
        cb.BeginMarkedContentSequence(PDFDiv2)
        cb.BeginText()
        cb.MoveText(36, 580)
        cb.SetFontAndSize(bf, 12)

        cb.NewlineShowText(vbCrLf)
        ' La imatge te text ALT, i és llegit pel reader. 
        cb.ShowText("La imatge te text ALT, i és llegit pel reader. " & vbCrLf)

        cb.ShowText("També hi ha un texte ocult llegit. ")
        Dim properties2 = New PdfDictionary()
        ' ActualText replaces the content of this span when it is extracted or read aloud.
        properties2.Put(PdfName.ACTUALTEXT, New PdfString("Set Samurais."))
        cb.BeginMarkedContentSequence(New PdfName("Span"), properties2, True)

        cb.SetFontAndSize(bf, 12)
        cb.EndMarkedContentSequence()
        cb.EndText()
        ' Closes Div2 and then the Div opened before the first text block. Every Begin must be
        ' matched before Close.
        cb.EndMarkedContentSequence()
        cb.EndMarkedContentSequence()

        '  Cerramos el objeto document
        oDoc.Close()

    End Sub

    Private Sub CarregatImatge(ByRef oDoc As iTextSharp.text.Document, ByRef pdfw As PdfWriter, ByRef cb As PdfContentByte, pathimatge As String)
        Dim Imagenes As Collections.ArrayList = New Collections.ArrayList()
        Imagenes.Add(System.IO.File.ReadAllBytes(pathimatge))
        Dim imgbyte() As Byte
        Try

            imgbyte = Imagenes(0)
            Dim imgStr As New IO.MemoryStream(imgbyte)

            InsertarImatge(oDoc, pdfw, cb, imgStr, TipoTamanoPagina.eTamanoPagina.Autoajustar)

        Catch ex As Exception

        End Try

    End Sub


    Public Sub InsertarImatge(ByRef oDoc As iTextSharp.text.Document, ByRef pdfw As PdfWriter, ByRef cb As PdfContentByte, imatgeMemStr As System.IO.MemoryStream, dimensionsPagina As TipoTamanoPagina.eTamanoPagina)

        Try
            InsertarImatge(oDoc, cb, imatgeMemStr, dimensionsPagina)
            ' False adds the image as an XObject rather than inline data.
            cb.AddImage(imgItext, False)

            pdfw.Flush()
            GC.Collect()
            GC.WaitForFullGCComplete()

        Catch ex As Exception
            Throw

        Finally
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the stream into imgItext, scales it to fit 470 x 160, and places its lower-left corner
    ''' at (60, 420).
    ''' </summary>
    Private Sub InsertarImatge(ByRef pdfDoc As iTextSharp.text.Document, ByRef cb As PdfContentByte,
                               imatgeMemStr As System.IO.MemoryStream,
                               dimensionsPag As TipoTamanoPagina.eTamanoPagina,
                               Optional xResolution As Integer = 0, Optional yResolution As Integer = 0)
        ' DPI is read from the image only when no resolution is passed and no System.Drawing image
        ' is held yet. Otherwise the passed values are used.
        If xResolution = 0 AndAlso yResolution = 0 AndAlso imgSDW Is Nothing Then
            imgSDW = Drawing.Image.FromStream(imatgeMemStr)
            imatgeSDW_VTdpi = imgSDW.VerticalResolution
            imatgeSDW_HZdpi = imgSDW.HorizontalResolution
        Else
            imatgeSDW_VTdpi = yResolution
            imatgeSDW_HZdpi = xResolution
        End If

        Try
            ' El GetInstance no permetia als PDF 1.6 la seva llegibilitat
            'pero ha estat solucionat amb el tractament previ per drawing.Dibuix
            Try

                ' ToArray copies the whole buffer regardless of Position, which FromStream above
                ' may have moved.
                imgItext = iTextSharp.text.Image.GetInstance(imatgeMemStr.ToArray())
            Catch ex As Exception
                ' Used when iText cannot parse the bytes: the image is built from the
                ' System.Drawing copy.
                imgItext = Utils.ImatgeIText(imgSDW)
            End Try

            ' Aspect ratio is kept. For example, 1000 x 500 becomes 320 x 160, using the smaller
            ' factor of 0.47 and 0.32.
            imgItext.ScaleToFit(470, 160)
            imgItext.SetAbsolutePosition(60, 420)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Left and right x coordinates of one column, in points.
    ''' </summary>
    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

End Class
