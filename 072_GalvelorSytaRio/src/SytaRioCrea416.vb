Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp


''' <summary>
''' The instance fields hold one document, writer and stamper in progress, so each instance serves
''' one task at a time.
''' </summary>
Public Class SytaRioCrea416
    Private xmp As iTextSharp.text.xml.xmp.XmpWriter
    Private dc As iTextSharp.text.xml.xmp.XmpSchema
    Private subject As iTextSharp.text.xml.xmp.XmpArray
    Private esquemaPdf As iTextSharp.text.xml.xmp.PdfSchema

    Private _bf As iTextSharp.text.pdf.BaseFont

    Public Sub CrearXmp()
        docPdf = New iTextSharp.text.Document
        pdfMS = New System.IO.MemoryStream

        wtr = PdfWriter.GetInstance(docPdf, pdfMS)

        ' *** Note: read here for Chinese, Japanese and Korean fonts:
        ' *** http://itextpdf.com/themes/keyword.php?id=124 ***
        Dim fontZh As BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("C:\Galvelor\SytaRio\SytaRio.root\SytaRio\Dlls\ARIALN.TTF", BaseFont.IDENTITY_H, _
                     BaseFont.EMBEDDED)
        ' The font file must exist at this path, or CreateFont throws before anything is written.
        Dim zhChinese As Font = New Font(fontZh, 12)

        docPdf.Open()

        AfegirPag(1)
        docPdf.Add(New Paragraph("Test de Metadades XMP", zhChinese))

        docPdf.Close()

        System.IO.File.WriteAllBytes("C:\test.pdf", pdfMS.ToArray)

        Dim fileOutput As String
        Dim reader As PdfReader = New PdfReader("C:\test.pdf")
        Dim metadades As String
        Dim b() As Byte = reader.Metadata
        b = reader.Metadata
        ' The metadata bytes are decoded as UTF-8.
        Dim enc As System.Text.UTF8Encoding = New System.Text.UTF8Encoding
        metadades = enc.GetString(b)

        fileOutput = metadades
        System.IO.File.WriteAllText("c:\xmp.xml", metadades)

    End Sub
    ''' <summary>
    ''' Builds an XMP packet with a Dublin Core subject and pdf schema entries; pagina only appears
    ''' in the subject text. The packet goes to the shared writer wtr, so a writer must already
    ''' exist and its document must still be open.
    ''' </summary>
    Public Sub AfegirPag(ByVal pagina As Integer)
        Dim baos As iTextSharp.text.pdf.ByteBuffer = New iTextSharp.text.pdf.ByteBuffer()

        xmp = New iTextSharp.text.xml.xmp.XmpWriter(baos)

        ' XMP Scheme creation and add to the document
        dc = New iTextSharp.text.xml.xmp.DublinCoreSchema()
        subject = New iTextSharp.text.xml.xmp.XmpArray("rdf:Bag")
        subject.Add("Sujeto " & pagina.ToString)
        dc.SetProperty("dc:subject", subject)
        xmp.AddRdfDescription(dc)

        ' PDF Scheme creation and add to the document
        esquemaPdf = New iTextSharp.text.xml.xmp.PdfSchema()
        Dim producer As iTextSharp.text.xml.xmp.XmpArray = New iTextSharp.text.xml.xmp.XmpArray("rdf:Bag")
        producer.Add("Producer : Northwind Imaging")

        esquemaPdf.SetProperty("pdf:Producer", producer)

        Dim keywords As iTextSharp.text.xml.xmp.XmpArray = New iTextSharp.text.xml.xmp.XmpArray("rdf:Bag")
        keywords.Add("Paraules clau : XMP, Galvelor, XMP, Test")

        esquemaPdf.SetProperty("pdf:keywords", keywords)

        xmp.AddRdfDescription(esquemaPdf)
        ' Closing the XmpWriter completes the packet in baos before its bytes are taken.
        xmp.Close()
        ' it's no longer needed to insert an XMP packet in the meta tag
        wtr.XmpMetadata = baos.ToByteArray()
    End Sub

    Public ReadOnly Property PdfOnMemory() As System.IO.MemoryStream
        Get
            ' After FinalitzarPDF the writer may have closed this stream, but ToArray still
            ' returns its bytes.
            Return pdfMS
        End Get
    End Property
    ''' <summary>
    '''    Fusió de diverses imatges en un únic o diversos fitxers PDF del mateix tamany, continguts al 
    '''    mateix PDF
    ''' </summary>
    ''' <param name="ImgsPath">Rutes de les imatges</param>
    '''  <param name="TamanoPagina">Tamany de pàgina -> A3 o A4</param>
    ''' <returns>Array de MemoryStream del fitxer o fitxers PDF generat</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  01-06-2008 Creació del mètode.
    '''</history>
    Public Function CreaPdf(ImgsPath As String(), ByVal TamanoPagina As eTamanoPagina) As System.IO.MemoryStream()
        Dim MSArrayRtn() As System.IO.MemoryStream = Nothing
        Dim ArrImgs As System.Collections.IEnumerator = ImgsPath.GetEnumerator
        Dim infoimg As String
        Dim MyImage As Image
        Dim j As Integer = 0
        ' This overload always returns exactly one PDF in a one-element array, however many images
        ' are given.
        ReDim MSArrayRtn(0)
        MSArrayRtn(0) = New System.IO.MemoryStream
        Try

            Dim pdfDoc As Document = New Document
            Dim memStr As New System.IO.MemoryStream
            Dim blankByteArray() As Byte = {0} 'use this to reset the MemoryStream for next page

            memStr.Write(blankByteArray, 0, blankByteArray.Length)
            memStr.SetLength(0)
            Dim writer As PdfWriter = PdfWriter.GetInstance(pdfDoc, memStr)
            Dim cb As PdfContentByte

            writer.SetFullCompression()

            Dim pageSizeSetted As Boolean

            pdfDoc.Open()

            Do While ArrImgs.MoveNext
                infoimg = CStr(ArrImgs.Current)
                cb = writer.DirectContent

                Try
                    ' When iText cannot read the file, System.Drawing loads it, and that copy is
                    ' disposed as soon as it has been converted.
                    MyImage = Image.GetInstance(infoimg)
                Catch ex As Exception
                    Dim myItextImage As Drawing.Image
                    myItextImage = Drawing.Image.FromFile(infoimg)
                    MyImage = Utils.ImatgeIText(myItextImage)
                    myItextImage.Dispose()
                End Try

                ' must reset page size for different image size 
                If TamanoPagina = eTamanoPagina.A3 Then
                    MyImage.ScaleToFit(PageSize.A3.Width, PageSize.A3.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(PageSize.A3)
                ElseIf TamanoPagina = eTamanoPagina.A4 Then
                    MyImage.ScaleToFit(PageSize.A4.Width, PageSize.A4.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(PageSize.A4)
                Else
                    Dim midaPagina As New iTextSharp.text.Rectangle(MyImage.Width, MyImage.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(midaPagina)
                End If

                MyImage.SetAbsolutePosition(0, 0)
                pdfDoc.NewPage()

                cb.AddImage(MyImage, False)

            Loop
            pdfDoc.Close()

            MSArrayRtn(0) = memStr ' amb `aquest posem la llista de memoryStream


            MyImage = Nothing
            GC.Collect()


            Return MSArrayRtn

        Catch ex As iTextSharp.text.DocumentException
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        Catch ex As IO.IOException
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        Catch ex As Exception
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        End Try

    End Function
    ''' <summary>
    '''    Fusió de diverses imatges en un únic o diversos fitxers PDF del mateix tamany, continguts al 
    '''    mateix PDF
    ''' </summary>
    ''' <param name="ImgsStrRdr">Imatges en memòria que s'empren per generar el PDF</param>
    ''' <param name="MultiPagina">Un únic PDF amb totes les imatges o un PDF per imatge</param>
    '''  <param name="TamanoPagina">Tamany de pàgina -> A3 o A4</param>
    ''' <returns>Array de MemoryStream del fitxer o fitxers PDF generat</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  01-06-2008 Creació del mètode.
    '''</history>
    Public Function CreaPdf(ImgsStrRdr() As System.IO.MemoryStream, ByVal MultiPagina As Boolean, _
                            ByVal TamanoPagina As eTamanoPagina) As System.IO.MemoryStream()

        Dim MSArrayRtn() As System.IO.MemoryStream = Nothing

        If MultiPagina Then
            ReDim MSArrayRtn(0)
            MSArrayRtn(0) = New System.IO.MemoryStream
        Else
            ' With MultiPagina False, the array gets one slot per image and each image becomes its
            ' own PDF. With True, every page goes into slot 0. An empty input array with
            ' MultiPagina False leaves no slot 0, and the next line throws.
            ReDim MSArrayRtn(0 To ImgsStrRdr.Length - 1)
            MSArrayRtn(0) = New System.IO.MemoryStream
        End If


        Try

            Dim ArrImgs As System.Collections.IEnumerator = ImgsStrRdr.GetEnumerator
            Dim cb As PdfContentByte
            Dim MyImage As Image
            Dim j As Integer
            Dim pdfDoc As Document
            Dim memStr As System.IO.MemoryStream
            Dim blankByteArray() As Byte = {0} 'use this to reset the MemoryStream for next page
            Dim writer As PdfWriter
            Dim infoimg As System.IO.MemoryStream

            j = 0
            pdfDoc = New Document
            memStr = New System.IO.MemoryStream



            ' Writing one byte and then truncating to zero leaves the stream empty at position 0,
            ' just like a new stream.
            memStr.Write(blankByteArray, 0, blankByteArray.Length)
            memStr.SetLength(0)
            writer = PdfWriter.GetInstance(pdfDoc, memStr)

            Dim pageSizeSetted As Boolean

            pdfDoc.Open()
            Do While ArrImgs.MoveNext
                infoimg = DirectCast(ArrImgs.Current, System.IO.MemoryStream)

                ' The first image reuses the document opened before the loop. Each later image in
                ' single-image mode opens its own document and writer.
                If MultiPagina = False AndAlso j > 0 Then
                    MSArrayRtn(j) = New System.IO.MemoryStream
                    pdfDoc = New Document
                    memStr = New System.IO.MemoryStream

                    memStr.Write(blankByteArray, 0, blankByteArray.Length)
                    memStr.SetLength(0)
                    writer = PdfWriter.GetInstance(pdfDoc, memStr)

                    pdfDoc.Open()
                End If

                cb = writer.DirectContent

                Try
                    ' GetBuffer returns the whole backing array, which can run past Length into
                    ' unused bytes. When iText cannot decode the image, System.Drawing decodes the
                    ' stream instead.
                    MyImage = iTextSharp.text.Image.GetInstance(infoimg.GetBuffer)
                Catch ex As Exception
                    Dim myItextImage As Drawing.Image
                    myItextImage = Drawing.Image.FromStream(infoimg)
                    MyImage = Utils.ImatgeIText(myItextImage)
                    myItextImage.Dispose()
                End Try

                ' must reset page size for different image size 
                If TamanoPagina = eTamanoPagina.A3 Then
                    ' ScaleToFit keeps the aspect ratio. A4 is 595 x 842 points, so a 1000 x 1000
                    ' image becomes 595 x 595. Because the image is placed at 0,0, the top 247
                    ' points of the page stay blank.
                    MyImage.ScaleToFit(PageSize.A3.Width, PageSize.A3.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(PageSize.A3)
                ElseIf TamanoPagina = eTamanoPagina.A4 Then
                    MyImage.ScaleToFit(PageSize.A4.Width, PageSize.A4.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(PageSize.A4)
                Else
                    ' Any other size value makes the page match the image's own width and height,
                    ' and the image is not scaled.
                    Dim midaPagina As New iTextSharp.text.Rectangle(MyImage.Width, MyImage.Height)
                    pageSizeSetted = pdfDoc.SetPageSize(midaPagina)
                End If

                MyImage.SetAbsolutePosition(0, 0)
                ' The size set above only takes effect from the next page, so SetPageSize must
                ' come before NewPage. For the first image the page is still empty, so NewPage
                ' adds no blank page.
                pdfDoc.NewPage()
                cb.AddImage(MyImage, False)

                If MultiPagina = False Then
                    ' In single-image mode each document is closed right after its only page, so
                    ' its stream holds a complete PDF.
                    pdfDoc.Close()
                    MSArrayRtn(j) = memStr 'amb `aquest posem la llista de memoryStream
                    j += 1
                End If

            Loop
            If MultiPagina Then
                pdfDoc.Close()
                MSArrayRtn(0) = memStr ' amb `aquest posem la llista de memoryStream
            End If

            MyImage = Nothing
            ImgsStrRdr = Nothing

            GC.Collect()

            Return MSArrayRtn

        Catch ex As iTextSharp.text.DocumentException
            ' Every error reaches the caller as a plain Exception carrying only the original
            ' message. The original type and stack trace are not kept as an inner exception.
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        Catch ex As IO.IOException
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        Catch ex As Exception
            Throw New Exception("Se ha producido un error al crear el documeto PDF. Error:" & vbNewLine & ex.Message)
        End Try


    End Function
    ''' <summary>
    ''' Returns all pages of PdfPrincipal followed by all pages of PdfAnexat.
    ''' </summary>
    Public Function CreaPdf(PdfPrincipal() As Byte, PdfAnexat() As Byte) As Byte()

        Dim MS_OutPDF As New System.IO.MemoryStream
        MS_OutPDF.SetLength(0)

        Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
        Dim PrincipalReader As iTextSharp.text.pdf.PdfReader = Nothing
        PrincipalReader = New iTextSharp.text.pdf.PdfReader(PdfPrincipal)

        ' The first page of the main PDF sets the starting size, while PdfCopy keeps each imported
        ' page at its own size. A main PDF with no pages fails here.
        Dim docOutput As Document = New Document(PrincipalReader.GetPageSizeWithRotation(1))
        Dim outCopy As PdfCopy

        outCopy = New PdfCopy(docOutput, MS_OutPDF)
        docOutput.Open()

        Dim indice As Integer
        For indice = 1 To PrincipalReader.NumberOfPages
            Dim page As PdfImportedPage = outCopy.GetImportedPage(PrincipalReader, indice)
            outCopy.AddPage(page)
        Next


        RAFofACORRE = Nothing
        Dim reader As iTextSharp.text.pdf.PdfReader = Nothing
        reader = New iTextSharp.text.pdf.PdfReader(PdfAnexat)


        For indice = 1 To reader.NumberOfPages
            Dim page As PdfImportedPage = outCopy.GetImportedPage(reader, indice)
            outCopy.AddPage(page)
        Next

        docOutput.Close()

        Return MS_OutPDF.ToArray


    End Function

    Public Structure EvneniaCampoValor
        Dim campo As String
        Dim valor As String
    End Structure
    Private Structure EvneniaCoordenadasRect
        Public X As Integer
        Public Y As Integer
        Public Xtr As Integer
        Public Ytr As Integer
    End Structure
    ''' <summary>
    '''   Obtindre camps-valor d'un pdf
    ''' </summary>
    ''' <param name="Pdf">PDF del que es recuperen els camps-valor</param>
    ''' <returns>Llista de camps-valor del PDF</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  02-12-2012 Creació del mètode.
    '''</history>
    Public Function ObtenerCampoValorPDF(Pdf() As Byte) As Generic.List(Of EvneniaCampoValor)

        Dim PdfReaderACorrer As PdfReader = New PdfReader(Pdf)
        Dim formOriginal As AcroFields = PdfReaderACorrer.AcroFields
        Dim Campos As System.util.INullValueDictionary(Of String, AcroFields.Item) = formOriginal.Fields
        Dim campo As String = Nothing

        ObtenerCampoValorPDF = New Generic.List(Of EvneniaCampoValor)()
        ' Dictionary order is not defined, so the list can come out in a different order from the
        ' form's fields.
        For Each campo In Campos.Keys
            Dim RegCampoValor As EvneniaCampoValor
            RegCampoValor = New EvneniaCampoValor
            RegCampoValor.campo = campo
            RegCampoValor.valor = formOriginal.GetField(campo)
            ObtenerCampoValorPDF.Add(RegCampoValor)
        Next


    End Function
    ''' <summary>
    '''   Passar paràmetres camps-valor a un pdfs ja que al generar-se amb acrobat desde OpenOffice
    '''   no queden bé per la previsualització junt amb el navegador Internet Explorer
    ''' </summary>
    ''' <param name="PdfModficar">PDF que es modificar</param>
    ''' <returns>Array de bytes del PDF generat</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  02-12-2012 Creació del mètode.
    '''</history>
    Public Function AfegirClauValor(PdfModficar() As Byte, CampoValor As Generic.List(Of EvneniaCampoValor)) As Byte()

        Try


            Dim PdfAModficarMemoria1 As New System.IO.MemoryStream
            Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
            Dim PdfAModficarReaderACorrer As iTextSharp.text.pdf.PdfReader = Nothing

            RAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(PdfModficar)
            PdfAModficarReaderACorrer = New iTextSharp.text.pdf.PdfReader(RAFofACORRE, Nothing)

            ' The stamper is kept in a class field because ObtenerNomConcepto adds its rebuilt
            ' checkboxes through it. One instance must not fill two forms at the same time.
            stamper = New iTextSharp.text.pdf.PdfStamper(PdfAModficarReaderACorrer, PdfAModficarMemoria1)


            Dim newForm As iTextSharp.text.pdf.AcroFields = stamper.AcroFields
            Dim ItemCampoValor As EvneniaCampoValor

            ' NO Regenerar els camps canviats ja que al recalcular la mida del text el canvi que es va fer amb SetField es perd sempre i quan els camps no siguin CHECKBOX

            For Each ItemCampoValor In CampoValor
                ' Neither campo nor valor may be Nothing, because ToString is called on both
                ' before the length test. Entries with an empty name are skipped.
                If Len(ItemCampoValor.campo.ToString) > 0 Then
                    ObtenerNomConcepto(ItemCampoValor.campo.ToString, ItemCampoValor.valor.ToString, newForm, 1)
                End If
            Next

            ' Closing writes the first pass into PdfAModficarMemoria1. The second stamper rereads
            ' those bytes, so the read-only flags below are applied to the filled result.
            stamper.Close()

            Dim PdfAModficarMemoria2 As New System.IO.MemoryStream
            Dim PdfAModficarReaderACorrer2 As iTextSharp.text.pdf.PdfReader = Nothing
            Dim PdfAModficarRAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing

            PdfAModficarRAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(PdfAModficarMemoria1.ToArray)

            PdfAModficarReaderACorrer2 = New iTextSharp.text.pdf.PdfReader(PdfAModficarRAFofACORRE, Nothing)

            Dim stamper2 As iTextSharp.text.pdf.PdfStamper = New iTextSharp.text.pdf.PdfStamper(PdfAModficarReaderACorrer2, PdfAModficarMemoria2)

            newForm = stamper2.AcroFields

            ' Els camps de text es marquen com a només lectura
            For Each ItemCampoValor In CampoValor
                If Len(ItemCampoValor.campo.ToString) > 0 Then
                    ObtenerCampRO(ItemCampoValor.campo.ToString, ItemCampoValor.valor.ToString, newForm, 1)
                End If
            Next

            stamper2.Close()
            Return PdfAModficarMemoria2.ToArray


        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Walks the same suffixed names as ObtenerNomConcepto. Only type 4, the text fields in
    ''' AcroFields numbering, get the read-only flag here; checkboxes received theirs when they were
    ''' rebuilt.
    ''' </summary>
    Private Sub ObtenerCampRO(ByVal Concepte As String, ByVal valor As String, ByVal formModificado As iTextSharp.text.pdf.AcroFields, ByVal NumpagActual As Integer)
        Dim NumCamp As Integer = 0
        Dim ConceAct As String = Concepte

        Do While formModificado.GetFieldItem(ConceAct) IsNot Nothing

            Dim ft As Integer = formModificado.GetFieldType(ConceAct)
            If ft = 4 Then
                ' "setfflags" ORs the flag into the field's existing flags, so the other flags
                ' stay as they were.
                formModificado.SetFieldProperty(ConceAct, "setfflags", iTextSharp.text.pdf.PdfFormField.FF_READ_ONLY, Nothing)
                formModificado.RegenerateField(ConceAct)
            End If
            NumCamp = NumCamp + 1
            ConceAct = Concepte & "A" & NumCamp.ToString.PadLeft(4, "0"c)
        Loop

    End Sub
    ''' <summary>
    '''   S'afegeix la traducció del text donat en un pdf camp del PDF a modificar
    ''' </summary>
    ''' <param name="Concepte">Concepte a identificar el camp</param>
    ''' <param name="valor">Valor del camp</param>
    ''' <param name="formModificado">Referència al Form del PDF</param>
    ''' <param name="NumpagActual">Número de pàgina on es situa el camp del formulari</param>
    ''' <remarks></remarks>
    ''' <history>
    '''  02-12-2012 Creació del mètode.
    '''  01-03-2013 Afegir un camp amb la mateixa estructura Concepte del TextBox (A000010) amb el valor 
    '''             teòric en format text i regenerem el camp en el formoriginal.
    '''</history>
    Private Sub ObtenerNomConcepto(ByVal Concepte As String, ByVal valor As String, ByVal formModificado As iTextSharp.text.pdf.AcroFields, ByVal NumpagActual As Integer)
        Dim NumCamp As Integer = 0
        Dim ConceAct As String = Concepte

        Dim TipusFontTitol As Estructuras.TipoFuente.eTipofuente
        TipusFontTitol = Estructuras.TipoFuente.eTipofuente.ARIAL
        CrearBaseFont(TipusFontTitol)

        ' Fields are looked up by the plain name first, then by the name plus "A" and a four-digit
        ' counter: "Nom", "NomA0001", "NomA0002" and so on. The walk stops at the first name the
        ' form lacks, so a gap hides every later copy. Past 9999 the counter grows to five digits,
        ' because PadLeft never truncates.
        Do While formModificado.GetFieldItem(ConceAct) IsNot Nothing
            Dim itemCamp As AcroFields.Item

            Dim PosicioCampo() As Single
            Dim PosicioCamp As EvneniaCoordenadasRect

            PosicioCamp = New EvneniaCoordenadasRect
            PosicioCampo = formModificado.GetFieldPositions(ConceAct)
            ' GetFieldPositions returns five values per widget: the page, then lower-left x,
            ' lower-left y, upper-right x and upper-right y. Only entries 1 to 4 are read, which
            ' belong to the first widget. Y takes the upper edge and Ytr the lower edge. CInt
            ' rounds half to even, so 10.5 becomes 10 and 11.5 becomes 12.
            PosicioCamp.X = CInt(PosicioCampo(1))
            PosicioCamp.Y = CInt(PosicioCampo(4))
            PosicioCamp.Xtr = CInt(PosicioCampo(3))
            PosicioCamp.Ytr = CInt(PosicioCampo(2))

            itemCamp = formModificado.GetFieldItem(ConceAct)
            ' The page comes from the field's first widget and replaces the page number passed in
            ' by the caller.
            NumpagActual = CInt(itemCamp.page(0))


            ' *** INICI BLOC SI TÉ CHECKBOX ***
            Try

                ' Tipus de camp 2 = Check Box
                Dim acroTextField As Integer
                ' Any exception in this block reaches the caller, so no field is left unfilled
                ' without notice.
                acroTextField = formModificado.GetFieldType(ConceAct)

                If acroTextField = 2 Then
                    ' Els camps Check Box camps-valor del PDF amb acrobat desde OpenOffice
                    ' no queden bé per la previsualització junt amb el navegador Internet Explorer,
                    ' per això es torna a crear el camp.

                    Dim CheckBox As RadioCheckField
                    Dim marcat As Boolean
                    If Not Boolean.TryParse(valor, marcat) Then
                        If IsNumeric(valor) Then
                            marcat = CBool(valor)
                        Else
                            marcat = Len(valor) > 0 AndAlso Not String.Equals(valor, "Off", StringComparison.OrdinalIgnoreCase)
                        End If
                    End If

                    ' The new field is added under the same name through the class-level stamper.
                    ' That stamper is opened by AfegirClauValor, so this method only works when
                    ' called from there.
                    formModificado.RemoveField(ConceAct)

                    CheckBox = New RadioCheckField(stamper.Writer, New Rectangle(PosicioCamp.X, PosicioCamp.Y, PosicioCamp.Xtr, PosicioCamp.Ytr), ConceAct, "On")
                    ' Checkbox
                    CheckBox.CheckType = RadioCheckField.TYPE_CROSS
                    ' "True" or "False" in any case, and numeric strings, where any nonzero number
                    ' checks the box, are accepted. Any other text is taken as a state name, and
                    ' every state but "Off" or an empty value checks the box.
                    CheckBox.Checked = marcat
                    CheckBox.Options = 0
                    CheckBox.Options = TextField.READ_ONLY
                    CheckBox.BorderWidth = 0
                    CheckBox.FontSize = 10
                    stamper.AddAnnotation(CheckBox.CheckField, NumpagActual)
                Else
                    ' For every field that is not a checkbox, the same string is used as both the
                    ' value and the display text.
                    formModificado.SetField(ConceAct, valor, valor)
                End If
            Catch ex As Exception
                Throw
            End Try

            ' *** FINAL BLOC SI TÉ CHECKBOX ***

            ' A checkbox rebuilt above is no longer among the form's fields and has nothing to regenerate.
            If formModificado.GetFieldItem(ConceAct) IsNot Nothing Then formModificado.RegenerateField(ConceAct)
            NumCamp = NumCamp + 1
            ConceAct = Concepte & "A" & NumCamp.ToString.PadLeft(4, "0"c)
        Loop

    End Sub

    Private Sub ModificarTextField(ByRef tf As iTextSharp.text.pdf.TextField, _
                                   ByVal texto As String, _
                                   ByVal esMultilinea As Boolean, ByVal alineacioDreta As Boolean)
        tf.BorderWidth = 0
        tf.FontSize = 7
        If alineacioDreta Then
            tf.Alignment = Element.ALIGN_RIGHT
        Else
            tf.Alignment = Element.ALIGN_LEFT
        End If

        ' When multiline is requested, Options is replaced rather than combined; otherwise the
        ' existing options are kept.
        If esMultilinea Then
            tf.Options = TextField.MULTILINE
        End If

        tf.Text = texto

    End Sub
    Private Sub CrearBaseFont(ByVal TipoFuenteRebuda As Estructuras.TipoFuente.eTipofuente)
        Select Case TipoFuenteRebuda
            ' ARIAL selects the built-in Helvetica, so no font file is read. Values not listed
            ' here leave _bf as it was.
            Case Estructuras.TipoFuente.eTipofuente.ARIAL
                CrearFontHELVETICA()
            Case Estructuras.TipoFuente.eTipofuente.COURIER
                CrearFontCOURIER()
            Case Estructuras.TipoFuente.eTipofuente.SYMBOL
                CrearFontSYMBOL()
            Case Estructuras.TipoFuente.eTipofuente.TIMES_ROMAN
                CrearFontTIMES_ROMAN()
        End Select
    End Sub
    Private Sub CrearFontARIAL()
        _bf = iTextSharp.text.pdf.BaseFont.CreateFont("C:\WINDOWS\Fonts\ARIAL.TTF", BaseFont.IDENTITY_H, _
                                BaseFont.EMBEDDED)
    End Sub

    Private Sub CrearFontCOURIER()
        _bf = iTextSharp.text.pdf.BaseFont.CreateFont("Courier", "Cp1250", BaseFont.NOT_EMBEDDED)
    End Sub

    Private Sub CrearFontHELVETICA()
        _bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", "Cp1250", _
         BaseFont.EMBEDDED)
    End Sub
    Private Sub CrearFontSYMBOL()
        _bf = iTextSharp.text.pdf.BaseFont.CreateFont("Symbol", BaseFont.CP1250, _
                      BaseFont.NOT_EMBEDDED)
    End Sub
    Private Sub CrearFontTIMES_ROMAN()
        _bf = iTextSharp.text.pdf.BaseFont.CreateFont("Times-Roman", BaseFont.CP1250, _
                                        BaseFont.NOT_EMBEDDED)
    End Sub
    Private Sub obtenerEtiquetas(ByVal Pdf() As Byte)

        Dim lblReader As New PdfReader(Pdf)

        Dim ret As Integer = lblReader.NumberOfPages

        Dim r As PdfDictionary = lblReader.Trailer

        Dim root As PdfDictionary = r.GetAsDict(PdfName.ROOT)

        showDict(root)
    End Sub

    Dim pageLabels As PdfPageLabels
    Dim iPageLabels As Integer
    Private Function showDict(ByVal Dict As PdfDictionary) As String

        Dim etiquetesPagina As Object = New PdfPageLabels

        Dim key As PdfName
        For Each key In Dict.Keys

            Dim obj As iTextSharp.text.pdf.PdfObject = Dict.Get(key)

        Next
    End Function

    Dim stamper As PdfStamper
    Dim docPdf As Document

    Dim CBPdf As PdfContentByte
    Dim imatgeMS As IO.MemoryStream
    Dim pdfMS As IO.MemoryStream

    Dim imatgeSDW As System.Drawing.Image
    Dim imatgeSDW_VTdpi As Integer
    Dim imatgeSDW_HZdpi As Integer
    Dim TextLayer As PdfLayer
    Dim ImgLayer As PdfLayer
    Dim imgItext As iTextSharp.text.Image
    Dim imgSDW As Drawing.Image

    Dim wtr As PdfWriter
    Public InfoFirma As Hashtable


    ' *** 11/06/2008 *** Aquí proven els metodes provinents de l'antiga versió del projecte, però de les mítiques EvneniaImg

    ''' <summary>
    '''    Inicialització del document PDF
    ''' </summary>
    ''' <returns>cod d'error</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  11-06-2008 Part de Codi d'ADHIMG. Creació del mètode.
    '''</history>
    Public Function InicialitzarPDF(ByVal esPDFA As Boolean, ByVal Autor As String, ByVal Titulo As String, ByVal Asunto As String, ByVal PalabrasClave As String, ByVal Aplicacion As String) As Integer

        Try
            pdfMS = New System.IO.MemoryStream


            docPdf = New Document
            wtr = PdfWriter.GetInstance(docPdf, pdfMS)

            If Not esPDFA Then
                wtr.SetFullCompression()
            End If
            ' Document info and the PDF/A level are set before Open, because iText reads them when
            ' the document opens. The output intent is added after Open, because it needs an open
            ' writer to put the ICC profile in the body.
            AfegirPropertiesDoc(esPDFA, Autor, Titulo, Asunto, PalabrasClave, Aplicacion)

            If esPDFA Then
                wtr.PDFXConformance = PdfWriter.PDFA1A
                wtr.SetTagged()
            End If

            docPdf.Open()

            If esPDFA Then
                CreaPDFA(wtr)
            End If

            ' InsertarImatge draws through CBPdf, so InicialitzarPDF must run before it and
            ' FinalitzarPDF must run last. PdfOnMemory holds a complete PDF only after
            ' FinalitzarPDF.
            CBPdf = wtr.DirectContent
            ' Always returns 0. Errors are rethrown and never returned as a code.
            Return 0

        Catch ex As Exception
            Throw

        End Try


    End Function

    ''' <summary>
    '''    Finalització del document PDF
    ''' </summary>
    ''' <returns>cod d'error</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''  11-06-2008 Part de Codi d'ADHIMG. Creació del mètode.
    '''</history>
    Public Function FinalitzarPDF() As Integer

        docPdf.Close()

    End Function
    ''' <summary>
    '''    Insereix una imatge a la memòria PDF segons paràmetres i dimensions rebudes.
    ''' </summary>
    ''' <param name="imatgeMemStr">Objecte MemoryStream amb les dades de la imatge</param>
    ''' <param name="dimensionsPagina">Objecte d'enumeració amb les dimensions de la pàgina</param>
    ''' <param name="prefixeEtiqueta">Prefix de l'etiqueta de la imatge</param>
    ''' <param name="etiquetaImatge">Etiqueta de la imatge</param>
    ''' <returns>cod d'error</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''   03-2008    Creació del mètode
    '''   06-2008    Creació del comentari
    '''</history>
    Public Function InsertarImatge(ByVal imatgeMemStr As System.IO.MemoryStream, _
                                    ByVal dimensionsPagina As eTamanoPagina, _
                                    ByVal prefixeEtiqueta As String, ByVal etiquetaImatge As String) As Integer

        Try
            imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
            imatgeSDW_VTdpi = imgSDW.VerticalResolution
            imatgeSDW_HZdpi = imgSDW.HorizontalResolution
            imgSDW.Dispose()

            ' The private overload reads the image from the same stream again and leaves the
            ' result in imgItext, which is drawn below at the page's lower-left corner.
            InsertarImatge(docPdf, CBPdf, imatgeMemStr, dimensionsPagina)

            imgItext.SetAbsolutePosition(0, 0)
            CBPdf.AddImage(imgItext, False)

            Return 0

        Catch ex As Exception
            Throw

        Finally
            If imgSDW IsNot Nothing Then
                imgSDW.Dispose()
                imgSDW = Nothing
            End If
            GC.Collect()

        End Try
    End Function

    Private Function InsertarImatge(ByRef pdfDoc As Document, _
                                ByRef cb As PdfContentByte, _
                                ByVal imatgeMemStr As System.IO.MemoryStream, _
                                ByVal dimensionsPag As eTamanoPagina) As Integer

        imgSDW = System.Drawing.Image.FromStream(imatgeMemStr)
        imatgeSDW_VTdpi = imgSDW.VerticalResolution
        imatgeSDW_HZdpi = imgSDW.HorizontalResolution

        Try

            Try
                imgItext = iTextSharp.text.Image.GetInstance(imatgeMemStr.ToArray)
            Catch ex As Exception
                imgItext = Utils.ImatgeIText(imgSDW)
            End Try

            ' INICI Canvi de mida de pàgina
            Dim PageSizeSetted As Integer
            If dimensionsPag = eTamanoPagina.A3 Then

                imgItext.ScaleToFit(PageSize.A3.Width, PageSize.A3.Height)
                PageSizeSetted = docPdf.SetPageSize(PageSize.A3)
            ElseIf dimensionsPag = eTamanoPagina.A4 Then

                imgItext.ScaleToFit(PageSize.A4.Width, PageSize.A4.Height)
                PageSizeSetted = docPdf.SetPageSize(PageSize.A4)


            Else
                Dim midaPagina As iTextSharp.text.Rectangle
                ' Pixels are converted to points at 72 per inch. For example, 2480 pixels at 300
                ' dpi give 2480 / 300 * 72 = 595.2 points, which is the A4 width.
                midaPagina = New iTextSharp.text.Rectangle((imgItext.Width / imgSDW.HorizontalResolution) * 72.0F, (imgItext.Height / imgSDW.VerticalResolution) * 72.0F)

                PageSizeSetted = pdfDoc.SetPageSize(midaPagina)

            End If

            ' FI Canvi de mida de pàgina


            pdfDoc.NewPage()

            ' Aquest ScaleToFit no fa la imatge més gran que una pàgina A3 o A4
            If dimensionsPag = eTamanoPagina.A3 OrElse dimensionsPag = eTamanoPagina.A4 Then
                imgItext.ScaleToFit(Math.Min((imgItext.Width / imgSDW.HorizontalResolution) * 72.0F, pdfDoc.PageSize.Width), Math.Min((imgItext.Height / imgSDW.VerticalResolution) * 72.0F, pdfDoc.PageSize.Height))
            Else
                imgItext.ScaleToFit((imgItext.Width / imgSDW.HorizontalResolution) * 72.0F, (imgItext.Height / imgSDW.VerticalResolution) * 72.0F)
            End If
            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub CreaPDFA(ByVal wrt As PdfWriter)

        ' Builds the output intent that PDF/A-1 requires, naming sRGB and embedding the ICC
        ' profile kept in the resources.
        Dim dic As New PdfDictionary(PdfName.OUTPUTINTENT)
        dic.Put(PdfName.OUTPUTCONDITIONIDENTIFIER, New PdfString("sRGB IEC61966-2.1"))
        dic.Put(PdfName.INFO, New PdfString("sRGB IEC61966-2.1"))
        dic.Put(PdfName.S, PdfName.GtsPdfa1)

        Dim icc As IccProfile = IccProfile.GetInstance(My.Resources.srgb)
        Dim ip As New PdfICCBased(icc)
        ip.Remove(PdfName.ALTERNATE)
        dic.Put(PdfName.DESTOUTPUTPROFILE, wrt.AddToBody(ip).IndirectReference)
        wrt.ExtraCatalog.Put(PdfName.OUTPUTINTENTS, New PdfArray(dic))
        ' PDF/A also needs the XMP metadata, built from the document info set before Open.
        wrt.CreateXmpMetadata()
    End Sub
    Private Sub AfegirPropertiesDoc(ByVal esPdfa As Boolean, ByVal autor As String, ByVal Titulo As String, ByVal Asunto As String, _
                         ByVal PalabrasClave As String, ByVal Creador As String)

        ' Len of Nothing is 0, so both empty and Nothing values are skipped.
        If Len(autor) > 0 Then docPdf.AddAuthor(autor)

        If Len(Titulo) > 0 Then docPdf.AddTitle(Titulo)
        If Len(Asunto) > 0 Then docPdf.AddSubject(Asunto)
        If Len(PalabrasClave) > 0 Then docPdf.AddKeywords(PalabrasClave)

        If Len(Creador) > 0 Then docPdf.AddCreator(Creador)

        ' This always runs and writes iText's own producer text, whatever Creador holds.
        docPdf.AddProducer()
    End Sub
    Private Sub PDFA()
        Dim docA As Document = New Document(PageSize.A4)
        Dim writer As PdfWriter = PdfWriter.GetInstance(docA, New IO.FileStream("C:\tmp\prova.pdf", IO.FileMode.Create))
        ' Level 1B; InicialitzarPDF uses 1A.
        writer.PDFXConformance = PdfWriter.PDFA1B
        docA.Open()
        Dim dic As New PdfDictionary(PdfName.OUTPUTINTENT)
        dic.Put(PdfName.OUTPUTCONDITIONIDENTIFIER, New PdfString("sRGB IEC61966-2.1"))
        dic.Put(PdfName.INFO, New PdfString("sRGB IEC61966-2.1"))
        dic.Put(PdfName.S, PdfName.GtsPdfa1)
        Dim icc As IccProfile = IccProfile.GetInstance("C:\tmp\srgb.profile")

        Dim ip As New PdfICCBased(icc)
        ip.Remove(PdfName.ALTERNATE)
        dic.Put(PdfName.DESTOUTPUTPROFILE, writer.AddToBody(ip).IndirectReference)

        writer.ExtraCatalog.Put(PdfName.OUTPUTINTENTS, New PdfArray(dic))
        Dim CBPdf As PdfContentByte = writer.DirectContent

        Dim imgItext As iTextSharp.text.Image
        imgItext = iTextSharp.text.Image.GetInstance("c:\tmp\imReg2.jpg")
        imgItext.SetAbsolutePosition(0, 0)

        Dim MyPageSizeExacte As Rectangle = New iTextSharp.text.Rectangle((imgItext.Width), (imgItext.Height))

        Dim PageSizeSetted As Boolean = docA.SetPageSize(MyPageSizeExacte)

        docA.NewPage()

        CBPdf.AddImage(imgItext)
        ' PDF/A requires XMP metadata, which is built here from the document info and must be
        ' created before Close.
        writer.CreateXmpMetadata()

        docA.Close()


    End Sub
#Region "Firma Digital"
    Private Sub GetFirma()

        ' Get private key from certificate
        Dim provider As System.Security.Cryptography.RSACryptoServiceProvider = _
                                New System.Security.Cryptography.RSACryptoServiceProvider()
        ' Get cert from store
        Dim certStore As Microsoft.Web.Services.Security.X509.X509CertificateStore _
                    = Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")
        certStore.OpenRead()

        Dim cert As Microsoft.Web.Services.Security.X509.X509Certificate
        cert = certStore.Certificates(0)
        Dim privParams As System.Security.Cryptography.RSAParameters = cert.Key.ExportParameters(True)
        provider.ImportParameters(privParams)

    End Sub

    ''' <summary>
    ''' Checks an RSA signature over byContent with SHA-1, using the public key of the first
    ''' certificate in the current user's "My" store. Which certificate comes first depends on the
    ''' store's order, and an empty store throws. Returns False when the signature does not match.
    ''' </summary>
    Private Function VerificaFirma(ByVal byContent() As Byte, _
                                    ByVal bySignature() As Byte) As Boolean

        ' Get public key 
        Dim certStore As Microsoft.Web.Services.Security.X509.X509CertificateStore _
                        = Microsoft.Web.Services.Security.X509.X509CertificateStore.CurrentUserStore("My")
        certStore.OpenRead()

        Dim cert As Microsoft.Web.Services.Security.X509.X509Certificate
        cert = certStore.Certificates(0)
        Dim signProvider As New System.Security.Cryptography.RSACryptoServiceProvider()
        Dim pubParams As System.Security.Cryptography.RSAParameters = cert.Key.ExportParameters(False)
        signProvider.ImportParameters(pubParams)

        ' Verify signature

        Return signProvider.VerifyData(byContent, New System.Security.Cryptography.SHA1CryptoServiceProvider, _
                                       bySignature)

    End Function
#End Region

#Region "Libro de Firmas"
    Private Sub carregarPdfIntercanviaPaginesNewDoc()

        Dim nPdfEntrada As String = "c:\tmp\acta.pdf"

        Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
        Dim PrincipalReader As iTextSharp.text.pdf.PdfReader = Nothing
        RAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(nPdfEntrada)
        PrincipalReader = New iTextSharp.text.pdf.PdfReader(RAFofACORRE, Nothing)


        Dim docOutput As Document = New Document(PrincipalReader.GetPageSizeWithRotation(1))
        Dim outCopy As PdfCopy
        outCopy = New PdfCopy(docOutput, New IO.FileStream("C:\tmp\OutActa.pdf", IO.FileMode.Create))
        docOutput.Open()

        Dim page1, page2, page3, page4 As PdfImportedPage
        ' The output order is pages 1, 3, 2, 4, so the input needs at least four pages.
        page1 = outCopy.GetImportedPage(PrincipalReader, 1)
        outCopy.AddPage(page1)
        page2 = outCopy.GetImportedPage(PrincipalReader, 3)
        outCopy.AddPage(page2)
        page3 = outCopy.GetImportedPage(PrincipalReader, 2)
        outCopy.AddPage(page3)
        page4 = outCopy.GetImportedPage(PrincipalReader, 4)
        outCopy.AddPage(page4)

        docOutput.Close()

    End Sub
    Public Sub carregarPdfIntercanviaPaginesMateixDoc()

        Dim nPdfEntrada As String = "Z:\scratch\dev\fusió\pymes.alvilia.pdf"

        Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
        Dim PrincipalReader As iTextSharp.text.pdf.PdfReader = Nothing
        RAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(nPdfEntrada)
        PrincipalReader = New iTextSharp.text.pdf.PdfReader(RAFofACORRE, Nothing)


        Dim docOutput As Document = New Document(PrincipalReader.GetPageSizeWithRotation(1))
        Dim outCopy As PdfCopy
        Dim ms2 As New IO.MemoryStream
        outCopy = New PdfCopy(docOutput, ms2)
        docOutput.Open()

        Dim page1, page2, page3, page4, page5, page6, page7, page8, page9 As PdfImportedPage
        ' Copies pages 1 to 9 unchanged and in order, so the input needs at least nine pages.
        page1 = outCopy.GetImportedPage(PrincipalReader, 1)
        outCopy.AddPage(page1)
        page2 = outCopy.GetImportedPage(PrincipalReader, 2)
        outCopy.AddPage(page2)
        page3 = outCopy.GetImportedPage(PrincipalReader, 3)
        outCopy.AddPage(page3)
        page4 = outCopy.GetImportedPage(PrincipalReader, 4)
        outCopy.AddPage(page4)
        page5 = outCopy.GetImportedPage(PrincipalReader, 5)
        outCopy.AddPage(page5)
        page6 = outCopy.GetImportedPage(PrincipalReader, 6)
        outCopy.AddPage(page6)
        page7 = outCopy.GetImportedPage(PrincipalReader, 7)
        outCopy.AddPage(page7)
        page8 = outCopy.GetImportedPage(PrincipalReader, 8)
        outCopy.AddPage(page8)
        page9 = outCopy.GetImportedPage(PrincipalReader, 9)
        outCopy.AddPage(page9)

        docOutput.Close()
        PrincipalReader.Close()
        System.IO.File.WriteAllBytes("Z:\scratch\dev\fusió\PDF\Temp\1.prova.pdf", ms2.ToArray)
    End Sub



    Public Sub PDfXmlParse()

        Dim nPdfEntrada As String = "c:\proves\a.pdf"

        Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
        Dim PrincipalReader As iTextSharp.text.pdf.PdfReader = Nothing
        RAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(nPdfEntrada)
        PrincipalReader = New iTextSharp.text.pdf.PdfReader(RAFofACORRE, Nothing)

        Dim docOutput As Document = New Document(PrincipalReader.GetPageSizeWithRotation(1))
        Dim ms2 As New IO.MemoryStream


        iTextSharp.text.xml.simpleparser.SimpleXMLParser.EscapeXML("c:\proves\a.pdf.xml", False)

        docOutput.Close()
        System.IO.File.WriteAllBytes("c:\proves\a.pdf.xml", ms2.ToArray)
    End Sub
#Region "Juntar dos pdfs"
    Private Sub CarregaPDFSignat_I_AfegeixPAG()
        Dim nPdfEntrada As String = "Z:\scratch\dev\fusió\PDF\Temp\1.pdf"

        Dim RAFofACORRE As iTextSharp.text.pdf.RandomAccessFileOrArray = Nothing
        Dim PrincipalReader As iTextSharp.text.pdf.PdfReader = Nothing
        RAFofACORRE = New iTextSharp.text.pdf.RandomAccessFileOrArray(nPdfEntrada)
        PrincipalReader = New iTextSharp.text.pdf.PdfReader(RAFofACORRE, Nothing)

        Dim docOutput As Document = New Document(PrincipalReader.GetPageSizeWithRotation(1))
        Dim outCopy As PdfCopy
        ' Create mode replaces any file already at this path.
        outCopy = New PdfCopy(docOutput, New IO.FileStream("Z:\scratch\dev\fusió\PDF\Temp\11.pdf", IO.FileMode.Create))
        docOutput.Open()

        Dim page1 As PdfImportedPage
        page1 = outCopy.GetImportedPage(PrincipalReader, 1)
        outCopy.AddPage(page1)

        docOutput.Close()
    End Sub

#End Region
#End Region
End Class
