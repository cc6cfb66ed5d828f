Imports System.Drawing
Imports System.IO
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports BradeTo.RD2.Proceso
Imports BradeTo.RD2.Recepcion
Imports Galvelor.GARRATRA.Zip
Imports Xunit

''' <summary>
''' Tests Agente on a synthetic CBB 2025 deposit ZIP: validation of structure, letters and messages,
''' and rasterizing the documents into an output folder. A ZIP without the deposit XML must be
''' rejected by both steps.
''' </summary>
Public Class AgenteTests

    Private Const TAX As String = "http://ejemplo.test/pgc2007/cbb/2025"

    ''' <summary>
    ''' ZIP de un depósito CBB Normal de 2025 con su XML, su XBRL y los documentos indicados. Su clave de
    ''' versión (C8081220) dice metadatos 4.0 y va firmada con las claves del depósito, como la escribe el cliente D2.
    ''' </summary>
    Friend Shared Function Deposito(ByVal carpeta As String, ByVal conXML As Boolean, ParamArray documentos As String()) As String
        ' Key 8081220 holds a ClaveVersion signed over a base string made from the CIF and
        ' company-name keys, so the version check sees a matching deposit.
        Dim info As New ClavesD2Persistencia.InfoClavesD2 With {.CIF = "B12345674", .RazonSocial = "Empresa SA", .TipoCuestionario = "Normal", .EjercicioDepos = 2025}
        info.Claves = New Dictionary(Of String, String) From {{"1010", "B12345674"}, {"1020", "Empresa SA"}, {"2001", "6201"},
            {"8081220", New ClaveVersion("C1010-B12345674;C1020-Empresa SA;C1101-;C1102-;C11019-;C11029-;C8081010-;", "4.0", 1, "Normal").JsonCifrado},
            {"8080829", "1"}, {"8230001", "GARCIA LOPEZ, JUAN"}, {"8230004", "12345678Z"}, {"8230008", "30"}}
        Dim xbrl As String = "<xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" xmlns:link=""http://www.xbrl.org/2003/linkbase"" " &
            "xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:iso4217=""http://www.xbrl.org/2003/iso4217"" xmlns:p=""" & TAX & """>" &
            "<link:schemaRef xlink:type=""simple"" xlink:href=""https://www.icac.gob.es/sites/default/files/pgc2007/v171/pgc07-normal.xsd""/>" &
            "<link:schemaRef xlink:type=""simple"" xlink:href=""" & TAX & "/cbb-n.xsd""/>" &
            "<xbrli:context id=""c1""><xbrli:entity><xbrli:identifier scheme=""http://www.ejemplo.test/cif"">B12345674</xbrli:identifier></xbrli:entity>" &
            "<xbrli:period><xbrli:startDate>2025-01-01</xbrli:startDate><xbrli:endDate>2025-12-31</xbrli:endDate></xbrli:period></xbrli:context>" &
            "<xbrli:unit id=""u""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
            "<p:CIF contextRef=""c1"">B12345674</p:CIF><p:Denominacion contextRef=""c1"">Empresa SA</p:Denominacion>" &
            "<p:TotalActivo contextRef=""c1"" unitRef=""u"" decimals=""2"">1500.25</p:TotalActivo>" &
            "<p:CuentasEnEuros contextRef=""c1"">true</p:CuentasEnEuros></xbrli:xbrl>"

        Dim ficheros As New Dictionary(Of String, Byte())
        ' With conXML False the ZIP has no deposito.XML, which is the case
        ' ZipSinDepositoXMLSeRechaza expects to be rejected.
        If conXML Then
            Using ms As New MemoryStream
                ClavesD2Persistencia.GenerarXML(info, True, True).Save(ms)
                ficheros.Add("deposito.XML", ms.ToArray)
            End Using
        End If
        ficheros.Add("deposito.XBRL", System.Text.Encoding.UTF8.GetBytes(xbrl))
        For Each documento As String In documentos
            ' The file type is chosen by extension only: a name ending in .pdf gets the hand-built
            ' PDF, and any other name gets a red 200×100 TIFF.
            If documento.EndsWith(".pdf") Then
                ficheros.Add(documento, Pdf())
            Else
                Using bmp As New Bitmap(200, 100), ms As New MemoryStream
                    Graphics.FromImage(bmp).Clear(Color.Red)
                    bmp.Save(ms, Imaging.ImageFormat.Tiff)
                    ficheros.Add(documento, ms.ToArray)
                End Using
            End If
        Next
        Dim zip As String = Path.Combine(carpeta, "dep.zip")
        ' The files are compressed in memory at level 9, and the ZIP is always written as dep.zip
        ' inside the given folder.
        File.WriteAllBytes(zip, MemoryZip.Comprime(ficheros, 9))
        Return zip
    End Function

    ''' <summary>PDF de una página de 200×100 puntos con un rectángulo negro.</summary>
    Private Shared Function Pdf() As Byte()
        Dim contenido As String = "0 0 0 rg 20 20 100 50 re f"
        Dim objetos As String() = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 200 100] /Contents 4 0 R >>",
            "<< /Length " & contenido.Length & " >>" & vbLf & "stream" & vbLf & contenido & vbLf & "endstream"}
        ' The PDF is written by hand. Its text is ASCII, one byte per character, so the
        ' StringBuilder length before each object is that object's byte offset for the xref table.
        Dim sb As New System.Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim posiciones As New List(Of Integer)
        For i As Integer = 0 To objetos.Length - 1
            posiciones.Add(sb.Length)
            sb.Append((i + 1) & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = sb.Length
        ' "0 5" covers the free entry 0 plus the four objects. Each offset is padded to 10 digits,
        ' as the xref format requires, and startxref points to where the xref section begins.
        sb.Append("xref" & vbLf & "0 5" & vbLf & "0000000000 65535 f " & vbLf)
        For Each p As Integer In posiciones
            sb.Append(p.ToString("D10") & " 00000 n " & vbLf)
        Next
        sb.Append("trailer" & vbLf & "<< /Size 5 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return System.Text.Encoding.ASCII.GetBytes(sb.ToString)
    End Function

    Friend Shared Function CarpetaTemporal() As String
        ' A GUID-named folder gives each test its own ZIP and output files.
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        Return carpeta
    End Function

    <Fact>
    Public Sub DepositoSeValidaYSeRasteriza()
        Dim carpeta As String = CarpetaTemporal()
        Dim zip As String = Deposito(carpeta, True, "ACCIONES.pdf", "TITULARREAL.tif")
        Dim salida As String = Directory.CreateDirectory(Path.Combine(carpeta, "salida")).FullName
        Dim agente As iAgente = New Agente()

        Dim estructura As String = "", letras As String = "", obligatorias As String = "", recomendadas As String = ""
        Dim xbrl As String = "", xml As String = "", errorValidacion As String = ""
        ' Validacion returns every result through ByRef strings. For this deposit an estructura of
        ' "1" and an empty error text mean acceptance.
        agente.Validacion(zip, estructura, letras, obligatorias, recomendadas, xbrl, xml, errorValidacion)
        Assert.Equal("", errorValidacion)
        Assert.Equal("1", estructura)
        Assert.Equal("", obligatorias)
        Assert.Equal("NE|R2|CON TOTAL ACTIVO, FALTA EL ACTIVO NO CORRIENTE|" & vbNewLine, recomendadas)
        Assert.StartsWith("|", letras)
        Assert.Contains("1500", xml)

        Dim erroresDocs As String = Nothing, errorRasterizacion As String = Nothing
        agente.RasterizarDeposito(zip, "", salida, erroresDocs, errorRasterizacion)
        Assert.Equal("", errorRasterizacion)
        Assert.Equal("", erroresDocs)
        ' Con el documento ACCIONES no va la página de autocartera (PG27); con TITULARREAL sí la del titular real (PG61).
        Assert.Equal({"4.0.dep.version", "ACCIONES0001.tif", "GrafoTR.pdf", "PG10001.tif", "PG610003.tif", "TITULARREAL0001.tif", "dep.zip.flei.zip"},
                     Directory.GetFiles(salida).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray)
        Using bmp As New Bitmap(Path.Combine(salida, "ACCIONES0001.tif"))
            ' A 200-point-wide page rendered at 300 ppp gives 200 / 72 × 300 ≈ 833.3, truncated to
            ' 833 pixels.
            Assert.Equal(833, bmp.Width)      ' 200×100 puntos a 300 ppp
        End Using
        Assert.Equal("%PDF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(salida, "GrafoTR.pdf")), 0, 4))
        ' The repacked ZIP keeps the PDF, the XBRL and the XML, but not the TIFF document.
        Assert.Equal({"ACCIONES.pdf", "deposito.XBRL", "deposito.XML"},
                     MemoryZip.DesComprime(File.ReadAllBytes(Path.Combine(salida, "dep.zip.flei.zip"))).Keys.OrderBy(Function(k) k, StringComparer.Ordinal).ToArray)
        ' The version file is named after the metadata version and contains the DatosClaveVersion
        ' JSON carried in key 8081220.
        Assert.Equal("4.0", Newtonsoft.Json.JsonConvert.DeserializeObject(Of ClaveVersion.DatosClaveVersion)(File.ReadAllText(Path.Combine(salida, "4.0.dep.version"))).VersionMetadatos)
    End Sub

    <Fact>
    Public Sub ZipSinDepositoXMLSeRechaza()
        Dim carpeta As String = CarpetaTemporal()
        Dim zip As String = Deposito(carpeta, False)
        Dim agente As iAgente = New Agente()

        Dim estructura As String = "", letras As String = "", obligatorias As String = "", recomendadas As String = ""
        Dim xbrl As String = "", xml As String = "", errorValidacion As String = ""
        agente.Validacion(zip, estructura, letras, obligatorias, recomendadas, xbrl, xml, errorValidacion)
        ' Without the deposit XML the structure is not "1" and the error names the incorrect
        ' structure.
        Assert.NotEqual("1", estructura)
        Assert.Contains("Estructura del depósito incorrecta", errorValidacion)

        Dim erroresDocs As String = "", errorRasterizacion As String = ""
        Dim salida As String = Directory.CreateDirectory(Path.Combine(carpeta, "salida")).FullName
        agente.RasterizarDeposito(zip, "", salida, erroresDocs, errorRasterizacion)
        ' Rasterization repeats the structure check, reports the same error and leaves the output
        ' folder empty.
        Assert.Contains("Estructura del depósito incorrecta", errorRasterizacion)
        Assert.Empty(Directory.GetFiles(salida))
    End Sub

End Class
