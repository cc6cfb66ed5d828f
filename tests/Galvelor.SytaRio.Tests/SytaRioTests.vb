Imports System.Drawing
Imports System.IO
Imports Galvelor.SytaRio
Imports Galvelor.SytaRio.Estructuras
Imports iTextSharp.text.pdf
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Tsp
Imports Org.BouncyCastle.X509
Imports BigInteger = Org.BouncyCastle.Math.BigInteger
Imports Xunit

Public Class SytaRioTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a folder with a fresh Guid under the temp path, and Dispose removes
    ''' it with all its contents.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "sytario_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ' Una página escaneada: blanca, con un código de barras (barras negras) arriba a la izquierda.
    Private Shared Function Pagina(ancho As Integer, alto As Integer, dpi As Single, formato As Imaging.ImageFormat) As MemoryStream
        ' The bitmap is disposed when Using ends, but the returned MemoryStream keeps the encoded
        ' bytes and is positioned at its end after Save.
        Using bmp As New Bitmap(ancho, alto, Imaging.PixelFormat.Format24bppRgb)
            ' The tests read the stored resolution back with HorizontalResolution rather than
            ' assuming 150.
            bmp.SetResolution(dpi, dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                ' i runs from 0 to 40, so there are 41 bars every 12 pixels from x = 100, each 120
                ' pixels tall, with widths cycling through 3, 5 and 7.
                For i As Integer = 0 To 40
                    g.FillRectangle(Brushes.Black, 100 + i * 12, 100, 3 + (i Mod 3) * 2, 120)
                Next
            End Using
            Dim ms As New MemoryStream
            bmp.Save(ms, formato)
            Return ms
        End Using
    End Function

    <Fact>
    Public Sub PdfDeHuellaConTextoEnPosicionYPaginaA4()
        Dim pdf As New SytaRioCrea
        ' Every writer here is used in the same order: InicialitzarPDF, then the insertions, then
        ' FinalitzarPDF, and only then PdfOnMemory.
        pdf.InicialitzarPDF(SytaRioCrea.eTipoPDF.HASH_IMAGENES, "", "", "", "", "", Nothing)
        ' Como 010: la página de la huella lleva el texto en Courier 5 dentro del rectángulo del código.
        Dim txt As New TextoPosicion
        txt.FuenteTamano = 5
        txt.FuenteTipo = TipoFuente.eTipofuente.Courier
        txt.Rect = New Rectangle(100, 300, 500, 20)
        txt.Text = "HUELLA0123456789"
        txt.textEscribir = True
        ' Both flags are set, and CrearListaTEXTO must find this text on the page further down.
        txt.TextVisible = True
        ' Three pages are made: a PNG with text, a JPEG without text, and a PNG on an A4 page; the
        ' assertions refer to them as pages 1 to 3.
        pdf.InsertarImatgeIText(Pagina(1240, 1754, 150, Imaging.ImageFormat.Png), New List(Of TextoPosicion) From {txt})
        pdf.InsertarImatge(Pagina(1240, 1754, 150, Imaging.ImageFormat.Jpeg))
        ' Como 054: página A4.
        pdf.InsertarImatge(Pagina(1240, 1754, 150, Imaging.ImageFormat.Png), TipoTamanoPagina.eTamanoPagina.A4, "", "")
        pdf.FinalitzarPDF()

        Dim bytes As Byte() = pdf.PdfOnMemory.ToArray
        Dim reader As New PdfReader(bytes)
        Assert.Equal(3, reader.NumberOfPages)
        ' La página toma el tamaño físico de la imagen (1240 px a 150 ppp = 595,2 pt), con la
        ' resolución que System.Drawing lee del PNG (Mono no guarda la de SetResolution).
        Dim ppp As Single = Image.FromStream(Pagina(1240, 1754, 150, Imaging.ImageFormat.Png)).HorizontalResolution
        ' 1240 pixels divided by ppp and multiplied by 72 gives points, 595.2 at 150 ppp; the last
        ' argument compares the values to one decimal place.
        Assert.Equal(1240 / ppp * 72, reader.GetPageSize(1).Width, 1)
        ' Page 3 is set to A4, which is 842 points tall.
        Assert.Equal(iTextSharp.text.PageSize.A4.Height, reader.GetPageSize(3).Height, 1)
        Assert.Contains(SytaRioLee.CrearListaTEXTO(bytes), Function(e) CStr(e.Value).Contains("HUELLA0123456789"))
        ' One image per page, so three in all.
        Assert.Equal(3, SytaRioLee.ObtenerNumeroImagenes(bytes))
        ' Cada imagen leída es un fichero de imagen, también las PNG, que el PDF guarda en Flate.
        For Each leida As ImagenLeida In SytaRioLee.ObtenerImagenes(bytes)
            ' Each extracted image decodes back to a bitmap 1240 pixels wide, the width of every
            ' page inserted.
            Assert.Equal(1240, Image.FromStream(New MemoryStream(leida.Imagen)).Width)
        Next
    End Sub

    <Fact>
    Public Sub PdfAConIntencionDeSalidaSrgbYMetadatos()
        Dim pdf As New SytaRioCrea416
        ' The first argument is True here and False in the A4 test below; this test expects an
        ' output intent, XMP metadata and the Author entry set to Autor.
        pdf.InicialitzarPDF(True, "Autor", "Titulo", "Asunto", "clave", "SytaRio")
        pdf.InsertarImatge(Pagina(1240, 1754, 150, Imaging.ImageFormat.Png), TipoTamanoPagina.eTamanoPagina.A4, "", "")
        pdf.FinalitzarPDF()

        Dim reader As New PdfReader(pdf.PdfOnMemory.ToArray)
        ' The first entry of the catalog's OutputIntents array.
        Dim intencion As PdfDictionary = reader.Catalog.GetAsArray(PdfName.Outputintents).GetAsDict(0)
        ' S set to GTS_PDFA1 marks the intent as the PDF/A kind.
        Assert.Equal(PdfName.GtsPdfa1, intencion.GetAsName(PdfName.S))
        Dim perfil As PRStream = CType(PdfReader.GetPdfObject(intencion.Get(PdfName.Destoutputprofile)), PRStream)
        ' An ICC profile header stores its data colour space as four ASCII characters at byte 16,
        ' and RGB followed by a space denotes an RGB profile.
        Assert.Equal("RGB ", System.Text.Encoding.ASCII.GetString(PdfReader.GetStreamBytes(perfil), 16, 4))
        Dim xmp As String = System.Text.Encoding.UTF8.GetString(reader.Metadata)
        ' pdfaid:part is the XMP property that declares PDF/A conformance.
        Assert.Contains("pdfaid:part", xmp)
        Assert.Equal("Autor", reader.Info("Author"))
    End Sub

    ' PDF de páginas A4 hecho por la propia parte (CreaPdf de imágenes en memoria).
    Private Shared Function PdfA4(paginas As Integer) As Byte()
        ' An upper bound of paginas − 1 gives exactly paginas streams.
        Dim imagenes(paginas - 1) As MemoryStream
        For i As Integer = 0 To paginas - 1
            ' 620 × 877 pixels at 75 ppp would be 595.2 × 841.9 points, close to A4, though the A4
            ' argument sets the page size.
            imagenes(i) = Pagina(620, 877, 75, Imaging.ImageFormat.Png)
        Next
        ' CreaPdf returns a collection of streams, and only the first is used.
        Return New SytaRioCrea416().CreaPdf(imagenes, True, TipoTamanoPagina.eTamanoPagina.A4)(0).ToArray
    End Function

    <Fact>
    Public Sub SelloConLogoYTextoEnCapa()
        Dim logo As Byte() = Pagina(300, 150, 150, Imaging.ImageFormat.Png).ToArray
        Dim sellado As Byte() = Utiles.PonerLogoconTexto(PdfA4(1), logo, 150, 150, 150, 150, "Registrado", 10, "Sello",
                                                         True, TipoFuente.eTipofuente.Helvetica, False, 450, 150, 0, 0, 255)
        Dim reader As New PdfReader(sellado)
        ' OCProperties/OCGs lists the optional content groups, or layers, and the first one must
        ' carry the name Sello.
        Dim capas As PdfArray = reader.Catalog.GetAsDict(PdfName.Ocproperties).GetAsArray(PdfName.Ocgs)
        Assert.Equal("Sello", CType(PdfReader.GetPdfObject(capas(0)), PdfDictionary).GetAsString(PdfName.Name).ToUnicodeString)
        Assert.Contains(SytaRioLee.CrearListaTEXTO(sellado), Function(e) CStr(e.Value) = "Registrado")
        ' Two images: the page's own scan plus the logo.
        Assert.Equal(2, SytaRioLee.ObtenerNumeroImagenes(sellado))
    End Sub

    <Fact>
    Public Sub ImagenConFiltroQueNoSeLeeDaSuError()
        ' Una imagen gris de 2 x 2 en RunLengthDecode: un tramo literal de 4 bytes y el fin (128).
        Dim pdf As New MemoryStream
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, pdf)
        doc.Open()
        doc.Add(New iTextSharp.text.Paragraph("Escaneado"))
        Dim imagen As New PdfStream(New Byte() {3, 0, 255, 255, 0, 128})
        imagen.Put(PdfName.TYPE, PdfName.Xobject)
        imagen.Put(PdfName.Subtype, PdfName.Image)
        imagen.Put(PdfName.Width, New PdfNumber(2))
        imagen.Put(PdfName.Height, New PdfNumber(2))
        imagen.Put(PdfName.Colorspace, PdfName.Devicegray)
        imagen.Put(PdfName.Bitspercomponent, New PdfNumber(8))
        imagen.Put(PdfName.Filter, New PdfName("RunLengthDecode"))
        ' The stream is added to the body without being drawn on any page, so the error below
        ' shows that ObtenerNumeroImagenes examines image objects in the file body.
        writer.AddToBody(imagen)
        doc.Close()

        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() SytaRioLee.ObtenerNumeroImagenes(pdf.ToArray))
        ' The message names the filter that could not be read.
        Assert.Contains("RunLengthDecode", ex.Message)
    End Sub

    <Fact>
    Public Sub ConcatenarYPaginas()
        Dim huella As New SytaRioCrea
        huella.InicialitzarPDF(SytaRioCrea.eTipoPDF.PDF, "", "", "", "", "", Nothing)
        ' A single page made from a 400 × 200 image, much smaller than A4.
        huella.InsertarImatge(Pagina(400, 200, 150, Imaging.ImageFormat.Png))
        huella.FinalitzarPDF()

        ' Como 010: la huella y después el certificado, en ese orden y cada página con su tamaño.
        Dim envio As Byte() = Utiles.Concatenar(huella.PdfOnMemory.ToArray, PdfA4(2), False, False)
        Dim reader As New PdfReader(envio)
        Assert.Equal(3, reader.NumberOfPages)
        ' The image page is shorter than the first A4 page that follows it.
        Assert.True(reader.GetPageSize(1).Height < reader.GetPageSize(2).Height)
        Assert.Equal(iTextSharp.text.PageSize.A4.Height, reader.GetPageSize(3).Height, 1)

        ' Removing page 1 of the three leaves two.
        Assert.Equal(2, Utiles.ObtenerNumeroPaginas(Utiles.EliminarPagina(envio, 1)))
        ' Page 3 taken on its own is a one-page PDF.
        Assert.Equal(1, Utiles.ObtenerNumeroPaginas(Utiles.ObtenerPaginaComoPDF(envio, 3)))
        ' There is no page 4 in a three-page document, and the exception carries the fixed message
        ' checked below.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() Utiles.EliminarPagina(envio, 4))
        Assert.Equal("El número de página no existe", ex.Message)
    End Sub

    <Fact>
    Public Sub RellenaCamposYLosDejaDeSoloLectura()
        Dim plantilla As New MemoryStream
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, plantilla)
        doc.Open()
        doc.Add(New iTextSharp.text.Paragraph("Formulario"))
        For Each nombre As String In {"Nom", "NomA0001", "Otro"}
            ' Nom sits at y 700, NomA0001 at 650 and Otro at 600, each field 200 by 20 points.
            Dim y As Single = If(nombre = "Otro", 600, If(nombre = "Nom", 700, 650))
            writer.AddAnnotation(New TextField(writer, New iTextSharp.text.Rectangle(100, y, 300, y + 20), nombre).GetTextField())
        Next
        ' A check box named Acepto whose on value is On.
        writer.AddAnnotation(New RadioCheckField(writer, New iTextSharp.text.Rectangle(100, 500, 120, 520), "Acepto", "On").CheckField)
        doc.Close()

        ' Nom se rellena también en su copia numerada NomA0001; la casilla se rehace marcada.
        Dim valores As New List(Of EvneniaCampoValor)
        valores.Add(New EvneniaCampoValor With {.campo = "Nom", .valor = "Joan"})
        valores.Add(New EvneniaCampoValor With {.campo = "Acepto", .valor = "True"})
        Dim relleno As Byte() = New SytaRioForms().AfegirClauValor(plantilla.ToArray, valores)

        Dim ruta As String = Path.Combine(dir, "relleno.pdf")
        ' ObtenerCampoValorPDF reads from a file path, so the filled PDF is written to the test
        ' folder first.
        File.WriteAllBytes(ruta, relleno)
        Dim campos As Dictionary(Of String, String) = Utiles.ObtenerCampoValorPDF(ruta)
        Assert.Equal("Joan", campos("Nom"))
        Assert.Equal("Joan", campos("NomA0001"))
        ' A field that was given no value reads back as an empty string.
        Assert.Equal("", campos("Otro"))
        ' The value True is stored as the check box's on value, On.
        Assert.Equal("On", campos("Acepto"))
        Dim flags As PdfNumber = New PdfReader(relleno).AcroFields.GetFieldItem("Nom").GetMerged(0).GetAsNumber(PdfName.Ff)
        ' Ff is the field flags entry, and masking it with FF_READ_ONLY checks that the read-only
        ' bit is set on Nom after filling.
        Assert.Equal(PdfFormField.FF_READ_ONLY, flags.IntValue And PdfFormField.FF_READ_ONLY)
        ' Un valor que la casilla no admite es un error, no un PDF con la casilla sin rellenar.
        valores(1) = New EvneniaCampoValor With {.campo = "Acepto", .valor = "Sí"}
        ' Sí is not a value the check box accepts, so the call throws InvalidCastException or a
        ' subclass.
        Assert.ThrowsAny(Of InvalidCastException)(Function() New SytaRioForms().AfegirClauValor(plantilla.ToArray, valores))
    End Sub

    ' Ancho y alto (en puntos) con que la página 1 dibuja su imagen: la matriz "w 0 0 h x y cm" previa al Do.
    Private Shared Function TamanoImagenDibujada(pdf As Byte()) As SizeF
        Dim contenido As String = System.Text.Encoding.ASCII.GetString(New PdfReader(pdf).GetPageContent(1))
        ' The first cm matrix followed directly by a Do gives the drawn size through its a and d
        ' entries; the pattern matches only unsigned scale values.
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(contenido, "([\d.]+) 0 0 ([\d.]+) [\d.-]+ [\d.-]+ cm\s*/\w+ Do")
        ' The whole content stream is the failure message, so a mismatch shows what was drawn.
        Assert.True(m.Success, contenido)
        ' InvariantCulture parses the dot that PDF numbers use as decimal separator, whatever the
        ' thread culture is.
        Return New SizeF(Single.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), Single.Parse(m.Groups(2).Value, Globalization.CultureInfo.InvariantCulture))
    End Function

    <Fact>
    Public Sub PaginaA4ConImagenMayorQueLaPaginaLaContiene()
        ' Como 054: una imagen por página A4. Esta mide el doble de un A4 a su resolución.
        Dim ppp As Single = Image.FromStream(Pagina(2480, 3508, 150, Imaging.ImageFormat.Png)).HorizontalResolution
        ' This is twice A4 in pixels at that resolution; at 150 ppp it is 2 × 595 × 150 / 72 ≈
        ' 2479 by 2 × 842 × 150 / 72 ≈ 3508.
        Dim grande As MemoryStream = Pagina(CInt(2 * 595 * ppp / 72), CInt(2 * 842 * ppp / 72), 150, Imaging.ImageFormat.Png)
        Dim pdf As New SytaRioCrea
        pdf.InicialitzarPDF(SytaRioCrea.eTipoPDF.PDF, "", "", "", "", "", Nothing)
        ' A new MemoryStream over the bytes starts at position 0, and each writer gets its own
        ' stream.
        pdf.InsertarImatge(New MemoryStream(grande.ToArray), TipoTamanoPagina.eTamanoPagina.A4, "", "")
        pdf.FinalitzarPDF()
        Dim pdf416 As New SytaRioCrea416
        pdf416.InicialitzarPDF(False, "", "", "", "", "")
        pdf416.InsertarImatge(New MemoryStream(grande.ToArray), TipoTamanoPagina.eTamanoPagina.A4, "", "")
        pdf416.FinalitzarPDF()

        ' Both writers must scale the oversized image down to the 595 × 842 A4 page, within a few
        ' points.
        For Each bytes As Byte() In {pdf.PdfOnMemory.ToArray, pdf416.PdfOnMemory.ToArray}
            Dim dibujada As SizeF = TamanoImagenDibujada(bytes)
            Assert.InRange(dibujada.Width, 590.0F, 595.5F)
            Assert.InRange(dibujada.Height, 836.0F, 842.5F)
        Next
    End Sub

    <Fact>
    Public Sub ColumnasSeparadasUnaDebajoDeOtra()
        ' El ejemplo escribe en su ruta fija; aquí, en la carpeta de la prueba.
        Dim tabla As New EvneniaTabla
        Dim ruta As String = Path.Combine(dir, "inscripciones.pdf")
        ' sNombreArchivo is a private instance field found by name through reflection, so this
        ' test depends on that field name in EvneniaTabla.
        GetType(EvneniaTabla).GetField("sNombreArchivo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(tabla, ruta)
        tabla.GenerarPDF_ColumnasSeparadas()
        ' iTextSharp.LGPLv2.Core no cierra el FileStream al cerrar el documento: se suelta al recogerlo.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Dim textos As List(Of DictionaryEntry) = SytaRioLee.CrearListaTEXTO(File.ReadAllBytes(ruta))
        ' The example fits on a single page.
        Assert.Equal(1, New PdfReader(ruta).NumberOfPages)
        Assert.Contains(textos, Function(e) CStr(e.Value) = "Inscripción 1.")
        Assert.Contains(textos, Function(e) CStr(e.Value) = "posición natural de lectura.")
        ' Cada línea ("1 0 0 1 x y Tm") va por debajo de la anterior, empezando arriba de la página.
        Dim contenido As String = System.Text.Encoding.ASCII.GetString(New PdfReader(ruta).GetPageContent(1))
        ' Takes the y of each text matrix 1 0 0 1 x y Tm, in content order, parsed with
        ' InvariantCulture.
        Dim alturas As List(Of Single) = System.Text.RegularExpressions.Regex.Matches(contenido, "1 0 0 1 [\d.]+ ([\d.]+) Tm").Cast(Of System.Text.RegularExpressions.Match).Select(Function(m) Single.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)).ToList
        ' Eight lines of text are expected.
        Assert.Equal(8, alturas.Count)
        ' PDF y grows upward from the bottom, so a first line above 700 starts near the top.
        Assert.True(alturas(0) > 700, contenido)
        For i As Integer = 1 To alturas.Count - 1
            ' A strictly smaller y for each line means each line is drawn below the one before it.
            Assert.True(alturas(i) < alturas(i - 1), contenido)
        Next
    End Sub

    <Fact>
    Public Sub PaginaEtiquetadaConLaImagenFueraDelTexto()
        ' El ejemplo escribe en su ruta fija y lee su imagen de "Z:/usr/demo/Imgs/jpg/200.jpg", que
        ' aquí es relativa a la carpeta de la prueba.
        Dim ruta As String = Path.Combine(dir, "etiquetado.pdf")
        ' Where Z: is not a drive letter, Path.Combine treats Z:/usr/demo/... as a relative path
        ' and nests it under dir.
        Directory.CreateDirectory(Path.Combine(dir, "Z:/usr/demo/Imgs/jpg"))
        File.WriteAllBytes(Path.Combine(dir, "Z:/usr/demo/Imgs/jpg/200.jpg"), Pagina(400, 300, 150, Imaging.ImageFormat.Jpeg).ToArray)
        Dim anterior As String = Environment.CurrentDirectory
        ' The current directory is process-wide, so it is restored in Finally even if generation
        ' fails.
        Environment.CurrentDirectory = dir
        Try
            ' El ejemplo guarda el escritor del PDF, que tiene el fichero abierto hasta que se recoge.
            Dim genera As Action = Sub()
                                       Dim tabla As New EvneniaTabla
                                       GetType(EvneniaTabla).GetField("sNombreArchivo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(tabla, ruta)
                                       tabla.TaggedPDF()
                                   End Sub
            ' The example is created inside the lambda, so once genera returns no local of this
            ' method refers to it, and GC.Collect below can finalize the writer that holds the
            ' file.
            genera()
        Finally
            Environment.CurrentDirectory = anterior
        End Try
        GC.Collect()
        GC.WaitForPendingFinalizers()

        ' La imagen ("... Do") no se dibuja dentro de un objeto de texto (BT ... ET).
        Dim contenido As String = System.Text.Encoding.ASCII.GetString(New PdfReader(ruta).GetPageContent(1))
        Dim enTexto As Boolean = False, imagenes As Integer = 0
        ' Multiline lets ^ and $ match at each line, so BT and ET count only as whole lines, while
        ' a /Name Do is matched anywhere.
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(contenido, "^(BT|ET)$|/\w+ Do\b", System.Text.RegularExpressions.RegexOptions.Multiline)
            If m.Value.EndsWith(" Do") Then
                Assert.False(enTexto, contenido)
                imagenes += 1
            Else
                ' A BT line enters a text object and an ET line leaves it.
                enTexto = m.Value = "BT"
            End If
        Next
        ' Exactly one Do is found on the page.
        Assert.True(imagenes = 1, contenido)
    End Sub

    ' Certificado autofirmado con su clave; el de sello de tiempo lleva el uso timeStamping.
    Private Shared Function Certificado(dn As String, claves As AsymmetricCipherKeyPair, selloTiempo As Boolean) As Org.BouncyCastle.X509.X509Certificate
        Dim gen As New X509V3CertificateGenerator()
        gen.SetSerialNumber(BigInteger.ValueOf(DateTime.Now.Ticks))
        gen.SetIssuerDN(New X509Name(dn))
        gen.SetSubjectDN(New X509Name(dn))
        gen.SetNotBefore(DateTime.UtcNow.AddDays(-1))
        gen.SetNotAfter(DateTime.UtcNow.AddDays(1))
        gen.SetPublicKey(claves.Public)
        If selloTiempo Then
            ' The extension is marked critical, because BouncyCastle's TimeStampTokenGenerator
            ' accepts only a certificate whose critical extended key usage is timeStamping.
            gen.AddExtension(X509Extensions.ExtendedKeyUsage, True, New ExtendedKeyUsage(KeyPurposeID.id_kp_timeStamping))
        End If
        Return gen.Generate(New Asn1SignatureFactory("SHA256WITHRSA", claves.Private))
    End Function

    Private Shared Function Claves() As AsymmetricCipherKeyPair
        Dim generador As New RsaKeyPairGenerator()
        ' Each call generates new 2048-bit RSA keys.
        generador.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
        Return generador.GenerateKeyPair()
    End Function

    ' Servidor RFC 3161 local: responde cada petición con un sello firmado por su propio certificado.
    Private Shared Function ServidorSelloTiempo() As Net.HttpListener
        Dim clavesTsa As AsymmetricCipherKeyPair = Claves()
        Dim certTsa As Org.BouncyCastle.X509.X509Certificate = Certificado("CN=Sello de tiempo", clavesTsa, True)
        ' Tokens are signed with a SHA-256 digest, and requests whose imprint uses any algorithm
        ' in TspAlgorithms.Allowed are accepted.
        Dim generador As New TimeStampResponseGenerator(New TimeStampTokenGenerator(clavesTsa.Private, certTsa, TspAlgorithms.Sha256, "1.2.3.4"), TspAlgorithms.Allowed)
        ' Random.Next excludes its upper bound, so the port is between 20000 and 39999.
        Dim puerto As Integer = New Random().Next(20000, 40000)
        Dim servidor As New Net.HttpListener
        ' HttpListener prefixes must end with a slash, and only requests under /sello-tiempo/ on
        ' the local loopback address are served.
        servidor.Prefixes.Add("http://127.0.0.1:" & puerto & "/sello-tiempo/")
        servidor.Start()
        ' The loop runs on a pool thread while the listener is listening, and GetContext blocks
        ' until each request arrives.
        Threading.Tasks.Task.Run(Sub()
                                     While servidor.IsListening
                                         Dim ctx As Net.HttpListenerContext = servidor.GetContext()
                                         Dim peticion As New MemoryStream
                                         ctx.Request.InputStream.CopyTo(peticion)
                                         Dim req As New TimeStampRequest(peticion.ToArray)
                                         ' Each response carries serial 1 and the current UTC
                                         ' time.
                                         Dim resp As Byte() = generador.Generate(req, BigInteger.One, DateTime.UtcNow).GetEncoded()
                                         ctx.Response.ContentType = "application/timestamp-reply"
                                         ctx.Response.OutputStream.Write(resp, 0, resp.Length)
                                         ctx.Response.Close()
                                     End While
                                 End Sub)
        Return servidor
    End Function

    ' Un fichero .pfx con el certificado y su clave, de contraseña "clave".
    Private Function Pfx(nombre As String, par As AsymmetricCipherKeyPair, cert As Org.BouncyCastle.X509.X509Certificate) As String
        Dim almacen As Pkcs12Store = New Pkcs12StoreBuilder().Build()
        ' The key goes under alias firma with its single certificate as the chain, and the file is
        ' protected by the password clave.
        almacen.SetKeyEntry("firma", New AsymmetricKeyEntry(par.Private), {New X509CertificateEntry(cert)})
        Dim ruta As String = Path.Combine(dir, nombre & ".pfx")
        Using fs As FileStream = File.Create(ruta)
            almacen.Save(fs, "clave".ToCharArray(), New SecureRandom())
        End Using
        Return ruta
    End Function

    <Fact>
    Public Sub FirmaConCertificadoYSelloDeTiempo()
        Dim par As AsymmetricCipherKeyPair = Claves()
        Dim cert As Org.BouncyCastle.X509.X509Certificate = Certificado("C=ES,O=Galvelor,L=Barcelona,OU=A,OU=B,OU=C,CN=Firmante", par, False)
        Dim evneniaCert As New SytaRioFirma.EvneniaCert(Pfx("firma", par, cert), "clave")
        Dim firma As New SytaRioFirma
        ' FirmaPDFiText takes no certificate, so PDFSigner is called first to give firma the
        ' certificate it signs with.
        firma.PDFSigner(evneniaCert)
        ' El flujo firmado vuelve abierto y al principio, listo para leerlo.
        Dim salidaFirma As MemoryStream = firma.FirmaPDFiText(New PdfReader(PdfA4(1)), "Presentación", "soporte", "Barcelona", False)
        Dim firmado As Byte() = New BinaryReader(salidaFirma).ReadBytes(CInt(salidaFirma.Length))
        ' Firmado antes por otro, ajeno: se miran las dos firmas, la suya que ya no vale y la buena.
        Dim parOtro As AsymmetricCipherKeyPair = Claves()
        Dim otro As New SytaRioFirma
        otro.PDFSigner(New SytaRioFirma.EvneniaCert(Pfx("otro", parOtro, Certificado("C=ES,O=Otro,CN=Otro", parOtro, False)), "clave"))
        ' The inner call signs a fresh page with the other certificate and an empty reason,
        ' contact and location; firma then signs that result, so its signature is the second.
        Dim dosFirmas As Byte() = firma.FirmaPDFiText(New PdfReader(otro.FirmaPDFiText(New PdfReader(PdfA4(1)), "", "", "", False).ToArray), "Presentación", "soporte", "Barcelona", False).ToArray
        Dim consola As New StringWriter, salidaConsola As TextWriter = Console.Out
        ' Verify reports on the console, so Console.Out goes to a StringWriter and is restored in
        ' Finally.
        Console.SetOut(consola)
        Try
            firma.Verify(New MemoryStream(dosFirmas))
        Finally
            Console.SetOut(salidaConsola)
        End Try
        Assert.Contains("Nom Signatura : Signature2", consola.ToString)

        Dim campos As AcroFields = New PdfReader(firmado).AcroFields
        ' The first signature name is the only one, and VerifySignature returns the PKCS#7 data
        ' whose Verify checks it against the document.
        Dim pk As PdfPkcs7 = campos.VerifySignature(campos.GetSignatureNames()(0))
        Assert.True(pk.Verify())
        Assert.Equal("Firmante", PdfPkcs7.GetSubjectFields(pk.SigningCertificate).GetField("CN"))
        Assert.Equal("Presentación", pk.Reason)
        ' La firma vale si su certificado está entre los de confianza del usuario, puesto como lo pone
        ' "certmgr -add -c Trust", y el emisor es el esperado.
        Assert.False(evneniaCert.ValidaFirmaPdf(firmado, "ES", "Galvelor", "Barcelona", "A", "B", "C"))
        ' The certificate is added to the CurrentUser Root store, opened read-write, only for the
        ' checks below, and it is removed in Finally.
        Dim confianza As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.Root, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        Dim certConfianza As New System.Security.Cryptography.X509Certificates.X509Certificate2(cert.GetEncoded())
        confianza.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadWrite)
        confianza.Add(certConfianza)
        Try
            ' The arguments match the DN above in order: country, organisation, locality and the
            ' three OU values.
            Assert.True(evneniaCert.ValidaFirmaPdf(firmado, "ES", "Galvelor", "Barcelona", "A", "B", "C"))
            ' FR differs from the C=ES of the certificate, so the same trusted signature fails.
            Assert.False(evneniaCert.ValidaFirmaPdf(firmado, "FR", "Galvelor", "Barcelona", "A", "B", "C"))
            Assert.True(evneniaCert.ValidaFirmaPdf(dosFirmas, "ES", "Galvelor", "Barcelona", "A", "B", "C"))
        Finally
            confianza.Remove(certConfianza)
            confianza.Close()
        End Try
        ' Lo mismo desde un PDF en memoria.
        Dim salidaMemoria As MemoryStream = firma.FirmaPDFiText(New MemoryStream(PdfA4(1)), "Presentación", "soporte", "Barcelona", False, False)
        ' The Stream overload gives a document with exactly one signature.
        Assert.Equal(1, New PdfReader(salidaMemoria).AcroFields.GetSignatureNames().Count)
        ' Por ruta, con los datos de MetaData, que se pueden cambiar; la fecha es la de la firma.
        Dim md As New SytaRioFirma.MetaData With {.Reason = "Otra", .Contacte = "soporte", .Location = "Barcelona"}
        md.Reason = "Presentación"
        ' This overload of PDFSigner also takes the MetaData, which the path overload of
        ' FirmaPDFiText below signs with.
        firma.PDFSigner(evneniaCert, md)
        Dim porRuta As String = Path.Combine(dir, "por-ruta.pdf")
        File.WriteAllBytes(Path.Combine(dir, "sin-firma.pdf"), PdfA4(1))
        firma.FirmaPDFiText(Path.Combine(dir, "sin-firma.pdf"), porRuta)
        campos = New PdfReader(porRuta).AcroFields
        pk = campos.VerifySignature(campos.GetSignatureNames()(0))
        ' Reason was changed after construction, and the signature carries the later value, not
        ' Otra.
        Assert.Equal("Presentación", pk.Reason)
        Assert.InRange(pk.SignDate, DateTime.Now.AddHours(-1), DateTime.Now.AddHours(1))

        ' Con sello de tiempo de un servidor RFC 3161.
        Dim entrada As String = Path.Combine(dir, "entrada.pdf")
        Dim salida As String = Path.Combine(dir, "sellado.pdf")
        File.WriteAllBytes(entrada, PdfA4(1))
        Dim servidor As Net.HttpListener = ServidorSelloTiempo()
        Try
            ' The listener's own prefix serves as the timestamp server URL.
            evneniaCert.FirmatimeStamp(entrada, salida, True, servidor.Prefixes.First())
        Finally
            ' Stop runs in Finally, so the listener is closed even if signing fails.
            servidor.Stop()
        End Try
        campos = New PdfReader(salida).AcroFields
        pk = campos.VerifySignature(campos.GetSignatureNames()(0))
        Assert.True(pk.Verify())
        ' A timestamp token is embedded in the signature.
        Assert.NotNull(pk.TimeStampToken)
        ' VerifyTimestampImprint checks the token's imprint against the signature it stamps.
        Assert.True(pk.VerifyTimestampImprint())
    End Sub

End Class
