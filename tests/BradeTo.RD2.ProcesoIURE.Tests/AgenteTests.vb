Imports System.Drawing
Imports System.IO
Imports Bradeto.IURE.Comunes.DataSets
Imports BradeTo.RD2.ProcesoIURE
Imports Galvelor.GARRATRA.Zip
Imports Xunit

Public Class AgenteTests

    ''' <summary>
    ''' ZIP de un formulario IURE ATR de 2026 (formulario.XML sin Registro Mercantil y con un titular real) con dos
    ''' documentos adjuntos de una página (una foto JPEG de 150 ppp y un PDF), o sin formulario.XML.
    ''' </summary>
    Private Shared Function Formulario(ByVal carpeta As String, ByVal conXML As Boolean) As String
        ' No Registro Mercantil key is set, which is what makes validation report O3 as the single
        ' obligatory failure later.
        Dim info As New Persistencia.InfoFormulario With {.CIF = "B12345674", .RazonSocial = "Empresa SA", .TipoCuestionario = "ATR",
            .SubtipoCuestionario = "ATR", .Ejercicio = 2026, .EjercicioMetadatos = 2026, .Version = "1.0"}
        ' Key 8080827 set to 1, together with the 8230001, 8230004 and 8230008 values, declares
        ' one titular real; 8230001 is later looked for in the generated XML.
        info.Claves = New Dictionary(Of String, String) From {{"1010", "B12345674"}, {"1020", "Empresa SA"}, {"1024", "28001"},
            {"8080827", "1"}, {"8080829", "1"}, {"8230001", "GARCIA LOPEZ, JUAN"}, {"8230004", "12345678Z"}, {"8230008", "30"}}
        ' Maps each entry name to its content; the ZIP is built from this map.
        Dim ficheros As New Dictionary(Of String, Byte())
        ' Without formulario.XML the deposit holds only the two attachments, which is the badly
        ' structured case tested below.
        If conXML Then
            Using ms As New MemoryStream
                Persistencia.GenerarXML(info, True, True).Save(ms)
                ficheros.Add("formulario.XML", ms.ToArray)
            End Using
        End If
        ' A 200 by 100 solid red image, JPEG-encoded, is the photo attachment.
        Using bmp As New Bitmap(200, 100), ms As New MemoryStream
            Graphics.FromImage(bmp).Clear(Color.Red)
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            ' La densidad del JFIF: 150 ppp (libgdiplus no la escribe)
            Dim jpg As Byte() = ms.ToArray
            ' In the JFIF APP0 segment right after the SOI marker, offset 13 is the density unit
            ' (1 = dots per inch) and offsets 14-15 and 16-17 are the big-endian X and Y
            ' densities; only the low bytes are written, so the high bytes must already be zero.
            jpg(13) = 1 : jpg(15) = 150 : jpg(17) = 150
            ficheros.Add("TITULARREAL.jpg", jpg)
        End Using
        ' A minimal PDF with a catalog, a page tree and one 200 by 200 point page, so it yields
        ' one TIFF.
        ficheros.Add("ANEXO.pdf", System.Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf & "1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj" & vbLf &
            "2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & vbLf & "3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 200 200]>>endobj" & vbLf &
            "trailer<</Root 1 0 R>>" & vbLf & "%%EOF"))
        Dim zip As String = Path.Combine(carpeta, "form.zip")
        ' Always written as form.zip inside the given folder, so a second call in the same folder
        ' overwrites the first deposit.
        File.WriteAllBytes(zip, MemoryZip.Comprime(ficheros, 9))
        Return zip
    End Function

    Private Shared Function CarpetaTemporal() As String
        ' A fresh folder under the temp path, named by a GUID in N format (32 hex digits, no
        ' hyphens), so tests never share files.
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    <Fact>
    Public Sub FormularioSeValidaYSeRasteriza()
        Dim carpeta As String = CarpetaTemporal()
        Dim zip As String = Formulario(carpeta, True)
        Dim salida As String = Directory.CreateDirectory(Path.Combine(carpeta, "salida")).FullName
        Dim agente As iAgente = New Agente()

        ' letras starts as x, so comparing it with an empty string afterwards proves that
        ' Validacion overwrote it.
        Dim estructura As String = "", letras As String = "x", obligatorias As String = "", recomendadas As String = ""
        Dim xbrl As String = "", xml As String = "", errorValidacion As String = ""
        agente.Validacion(zip, estructura, letras, obligatorias, recomendadas, xbrl, xml, errorValidacion)
        Assert.Equal("", errorValidacion)
        ' 1 marks a deposit with the expected structure; the ZIP without formulario.XML gives 0.
        Assert.Equal("1", estructura)
        Assert.Equal("", letras)
        ' Each failed obligatory rule is one line holding the questionnaire code, the rule code
        ' and the description, each followed by a bar, with CRLF at the end.
        Assert.Equal("ATRE|O3|Falta el Registro Mercantil|" & vbCrLf, obligatorias)
        Assert.Equal("", recomendadas)
        Assert.Contains("<Codigo>8230001</Codigo>", xml)

        ' Both start as Nothing, so equality with an empty string shows that RasterizarDeposito
        ' assigned them.
        Dim erroresDocs As String = Nothing, errorRasterizacion As String = Nothing
        agente.RasterizarDeposito(zip, "", salida, erroresDocs, errorRasterizacion)
        Assert.Equal("", errorRasterizacion)
        ' The file listing below is sorted ordinally so the comparison depends on neither culture
        ' nor directory order; form pages sort by their page prefix, so PG620004 comes before
        ' PG630003.
        Assert.Equal("", erroresDocs)
        ' Las páginas del formulario se llaman PG<número> (visualización IURE de 046); no hay .flei.zip ni .version.
        Assert.Equal({"ANEXO0001.tif", "GrafoTR.pdf", "PG10001.tif", "PG610002.tif", "PG620004.tif", "PG630003.tif", "TITULARREAL0001.tif"},
                     Directory.GetFiles(salida).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray)
        ' An A4 page is 210 mm wide, and 210 / 25.4 × 300 ≈ 2480 pixels.
        Using bmp As New Bitmap(Path.Combine(salida, "PG610002.tif"))
            Assert.Equal(2480, bmp.Width)      ' A4 a 300 ppp
        End Using
        ' Cada página de los documentos lleva la resolución a la que se pintó: el PDF a 300 ppp, la foto con sus 150
        Using pdf As New Bitmap(Path.Combine(salida, "ANEXO0001.tif")), foto As New Bitmap(Path.Combine(salida, "TITULARREAL0001.tif"))
            ' The photo keeps the 150 ppp written into its JFIF header above, while the PDF page
            ' is rendered at 300.
            Assert.Equal({300.0F, 150.0F}, {pdf.HorizontalResolution, foto.HorizontalResolution})
        End Using
        ' GrafoTR.pdf is checked only for the %PDF signature in its first four bytes.
        Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(salida, "GrafoTR.pdf")), 0, 4))
    End Sub

    <Fact>
    Public Sub ZipSinFormularioXMLSeRechaza()
        Dim carpeta As String = CarpetaTemporal()
        Dim zip As String = Formulario(carpeta, False)
        Dim salida As String = Directory.CreateDirectory(Path.Combine(carpeta, "salida")).FullName
        Dim agente As iAgente = New Agente()

        ' These outputs start as x so the assertions prove that validation cleared them.
        Dim estructura As String = "", letras As String = "", obligatorias As String = "x", recomendadas As String = "x"
        Dim xbrl As String = "", xml As String = "x", errorValidacion As String = ""
        agente.Validacion(zip, estructura, letras, obligatorias, recomendadas, xbrl, xml, errorValidacion)
        Assert.Equal("0", estructura)
        Assert.Equal({"", "", ""}, {obligatorias, recomendadas, xml})

        Dim erroresDocs As String = "", errorRasterizacion As String = ""
        agente.RasterizarDeposito(zip, "", salida, erroresDocs, errorRasterizacion)
        ' Rasterization rejects the same deposit and leaves the output folder empty.
        Assert.Contains("Estructura del depósito incorrecta", errorRasterizacion)
        Assert.Empty(Directory.GetFiles(salida))
    End Sub

    ' La recepción de ejemplo, arrancada como la arranca README, con un ZIP cortado tras su formulario.XML: el agente
    ' da un error de rasterización y la recepción sale con 1.
    <Fact>
    Public Sub LaRecepcionSaleConErrorSiElZipEstaCortadoTrasElFormulario()
        Dim carpeta As String = CarpetaTemporal()
        Dim zip As String = Formulario(carpeta, True)
        Dim datos As Byte() = File.ReadAllBytes(zip)
        ' Finds the second ZIP local file header, signature PK 03 04; starting at 4 skips the
        ' first header at offset 0, and the count Length - 8 keeps i + 3 inside the array.
        Dim segunda As Integer = Enumerable.Range(4, datos.Length - 8).First(Function(i) datos(i) = &H50 AndAlso datos(i + 1) = &H4B AndAlso datos(i + 2) = 3 AndAlso datos(i + 3) = 4)
        ' Keeps ten bytes of that header (signature, version, flags and method), so the first
        ' entry stays whole and the next one is cut.
        File.WriteAllBytes(zip, datos.Take(segunda + 10).ToArray)
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..",
            "BradeToRD2Recepcion", "src", "bin", "Debug", "net48", "BradeTo.RD2.Recepcion.exe"))
        ' Only standard output is redirected here, and it is read to the end before waiting.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ """ & zip & """ """ & Path.Combine(carpeta, "salida") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Dim salida As String = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            ' This cut surfaces as a rasterization error, not as the validation error seen when
            ' the archive is cut in half.
            Assert.Contains("Error de rasterización: ", salida)
            Assert.Equal(1, p.ExitCode)
        End Using
    End Sub

End Class
