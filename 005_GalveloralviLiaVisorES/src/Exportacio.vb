Imports System.Drawing.Imaging
Imports System.IO
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.ObjectesGrafics

''' <summary>
''' Exporta les pàgines del formulari actiu com a imatges (TIFF o PNG), a un fitxer quan el visor
''' llança OnSaveFileAs o a memòria quan llança OnSaveMem.
''' </summary>
Public Class Exportacio

    ''' <summary>
    ''' Host application shared by every handler; all pages come from its active form, and its
    ''' painting mode is switched while rendering.
    ''' </summary>
    Private _aplicacio As Aplicacion

    Public Sub New(ByVal app As Aplicacion)
        Me._aplicacio = app
        ' The two filters are added in this order, TIFF first and then PNG.
        _aplicacio.FileExportationTypes.Add("Fitxers TIFF (*.tif)|*.tif")
        _aplicacio.FileExportationTypes.Add("Fitxers PNG (*.png)|*.png")

        ' Event Handlers
        AddHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        AddHandler _aplicacio.OnSaveFileAs, AddressOf Me.Aplicacion_OnSaveFileAs
        AddHandler _aplicacio.OnSaveMem, AddressOf Me.Aplicacion_OnSaveMem
    End Sub

    ''' <summary>
    ''' Adds one in-memory image per exportable page to the caller's list, named and numbered after
    ''' the page; if no page qualifies, the list is left unchanged.
    ''' </summary>
    Private Sub Aplicacion_OnSaveMem(ByVal source As Object, ByVal e As MemSaveEventArgs, ByRef imgs As List(Of stImagenMemoria))
        For Each pagina As Pagina In PaginesExportar(e.tipImpExportacio, e.exportarTotes)
            Dim img As New stImagenMemoria
            img.nombre = pagina.NomPaginaRasteritzacio
            img.indice = pagina.NumPagina
            img.contenido = CodificaPagina(pagina, e.tipusExportacio, e.dpiExportacio, e.incloureMarcaAigua).ToArray()
            imgs.Add(img)
        Next
    End Sub

    Private Sub Aplicacion_OnSaveFileAs(ByVal source As Object, ByRef e As FileSaveEventArgs)
        Dim pagines As List(Of Pagina) = PaginesExportar(e.tipImpExportacio, e.exportarTotes)
        ' With no exportable pages, nothing is written and no file is created.
        If pagines.Count = 0 Then Return

        If e.tipusExportacio = eTipusExportacio.Png Then
            ' Un PNG només té una pàgina: la primera va al nom demanat, la resta a nom_N.png
            For i As Integer = 0 To pagines.Count - 1
                Dim nom As String = e.FileName
                ' Pages after the first go to the same folder, with the page number rather than
                ' the loop index as suffix: for informe.png and page 3 this gives informe_3.png.
                ' The first page keeps the requested name whatever its number.
                If i > 0 Then nom = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(e.FileName)), Path.GetFileNameWithoutExtension(e.FileName) & "_" & pagines(i).NumPagina & Path.GetExtension(e.FileName))
                File.WriteAllBytes(nom, CodificaPagina(pagines(i), e.tipusExportacio, e.dpiExportacio, e.incloureMarcaAigua).ToArray())
            Next
        Else
            ' Les pàgines TIFF s'ajunten en un sol document de diverses pàgines
            Dim document As Galvelor.GARRATRA.Tiff.TIFFDocument = Nothing
            For Each pagina As Pagina In pagines
                Dim ms As MemoryStream = CodificaPagina(pagina, e.tipusExportacio, e.dpiExportacio, e.incloureMarcaAigua)
                ' Rewinds the encoded page so the reader starts at its beginning.
                ms.Position = 0
                Dim lector As New Galvelor.GARRATRA.Tiff.TIFFReader(ms)
                Dim doc As Galvelor.GARRATRA.Tiff.TIFFDocument = lector.Read(False)
                ' The first page's document becomes the one that collects the rest; the pages of
                ' each later document are appended to it in export order.
                If document Is Nothing Then
                    document = doc
                Else
                    For Each pag As Galvelor.GARRATRA.Tiff.TIFFPage In doc
                        document.AddPage(pag)
                    Next
                End If
            Next
            ' FileMode.Create overwrites an existing file of the same name.
            Using fs As New FileStream(e.FileName, FileMode.Create, FileAccess.Write)
                Dim escriptor As New Galvelor.GARRATRA.Tiff.TIFFWriter(document)
                escriptor.SalvaTIFF(fs)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Pàgines del formulari actiu imprimibles pel tipus d'impressió donat; si no s'exporten totes,
    ''' només les que són visualitzables.
    ''' </summary>
    Private Function PaginesExportar(ByVal tipImp As Integer, ByVal exportarTotes As Boolean) As List(Of Pagina)
        Dim pagines As New List(Of Pagina)
        ' Without an active form the list is empty, so OnSaveMem adds nothing and OnSaveFileAs
        ' writes nothing.
        If _aplicacio.ActiveFormulario Is Nothing Then Return pagines

        For Each pagina As Pagina In _aplicacio.ActiveFormulario.Pagines
            ' Every page must be printable for the given print type; visibility matters only when
            ' exportarTotes is False.
            If pagina.Imprimible(tipImp) AndAlso (exportarTotes OrElse pagina.Visualitzable) Then
                pagines.Add(pagina)
            End If
        Next
        Return pagines
    End Function

    ''' <summary>
    ''' Renders the page, fields included, and encodes it as PNG, plain TIFF or dithered TIFF. The
    ''' returned stream may not be at position 0; callers either use ToArray, which ignores the
    ''' position, or rewind it.
    ''' </summary>
    Private Function CodificaPagina(ByVal pagina As Pagina, ByVal tipus As eTipusExportacio, ByVal dpi As Integer, ByVal marcaAigua As Boolean) As MemoryStream
        Dim ms As New MemoryStream
        ' GenerarFitxerImatge is the painting mode while this page renders; RasteritzaPagina
        ' restores the previous mode afterwards.
        Using bmp As Bitmap = RasteritzaPagina(_aplicacio, pagina, dpi, True, marcaAigua, Aplicacion.eModoPintarControles.GenerarFitxerImatge)
            Select Case tipus
                Case eTipusExportacio.Png
                    bmp.Save(ms, ImageFormat.Png)
                Case eTipusExportacio.TiffDithering
                    Using bn As Bitmap = Tramat(bmp)
                        bn.Save(ms, ImageFormat.Tiff)
                    End Using
                    ' Replaces the stream with a new one whose pages carry the resolution tags.
                    ms = AmbResolucio(ms, dpi)
                Case Else
                    bmp.Save(ms, ImageFormat.Tiff)
                    ms = AmbResolucio(ms, dpi)
            End Select
        End Using
        Return ms
    End Function

    ''' <summary>
    ''' El codificador TIFF de libgdiplus no desa la resolució del bitmap: s'afegeix a cada pàgina la
    ''' resolució a què s'ha pintat (punts per polzada), perquè qui la llegeix la posi a la seva mida.
    ''' </summary>
    Private Shared Function AmbResolucio(ByVal tiff As MemoryStream, ByVal dpi As Integer) As MemoryStream
        ' bmp.Save leaves the stream at its end, so it is rewound before parsing.
        tiff.Position = 0
        Dim document As Galvelor.GARRATRA.Tiff.TIFFDocument = New Galvelor.GARRATRA.Tiff.TIFFReader(tiff).Read(False)
        For Each pag As Galvelor.GARRATRA.Tiff.TIFFPage In document
            ' Any resolution tags already present are removed first, so each page ends up with one
            ' copy of each.
            For Each codi As Integer In {282, 283, 296}
                pag.PageTIFFInfo.RemoveTag(codi)
            Next
            pag.PageTIFFInfo.AddTag(New Galvelor.GARRATRA.Tiff.TIFFTag(282, CDbl(dpi), Galvelor.GARRATRA.Tiff.TIFFTag.DataType.Rational, 1, "XResolution", "X Resolution"))
            pag.PageTIFFInfo.AddTag(New Galvelor.GARRATRA.Tiff.TIFFTag(283, CDbl(dpi), Galvelor.GARRATRA.Tiff.TIFFTag.DataType.Rational, 1, "YResolution", "Y Resolution"))
            ' In the TIFF standard, a ResolutionUnit of 2 means inches, which matches dpi.
            pag.PageTIFFInfo.AddTag(New Galvelor.GARRATRA.Tiff.TIFFTag(296, 2, Galvelor.GARRATRA.Tiff.TIFFTag.DataType.Short, 1, "ResolutionUnit", "Resolution Unit"))
        Next
        Dim ms As New MemoryStream
        Dim escriptor As New Galvelor.GARRATRA.Tiff.TIFFWriter(document)
        escriptor.SalvaTIFF(ms)
        Return ms
    End Function

    ''' <summary>
    ''' Pinta la pàgina sobre un bitmap blanc a la resolució donada (punts per polzada).
    ''' </summary>
    Friend Shared Function RasteritzaPagina(ByVal app As Aplicacion, ByVal pagina As Pagina, ByVal dpi As Integer, ByVal incloureCamps As Boolean, ByVal marcaAigua As Boolean, ByVal mode As Aplicacion.eModoPintarControles) As Bitmap
        ' Scale from the page's own resolution to the requested one; for example, a page at 200
        ' dpi rendered at 300 gives 1.5, so a 1700x2200 background becomes a 2550x3300 bitmap.
        Dim escala As Double = dpi / pagina.Resolucio
        Dim fons As Rectangle = pagina.TamanyFons
        ' Each side is kept to at least one pixel, so a tiny scale or an empty background still
        ' yields a valid bitmap.
        Dim bmp As New Bitmap(Math.Max(1, CInt(fons.Width * escala)), Math.Max(1, CInt(fons.Height * escala)), PixelFormat.Format24bppRgb)
        bmp.SetResolution(dpi, dpi)

        ' The painting mode lives on the shared application object; the Finally block puts the old
        ' value back even if drawing throws.
        Dim modeAnterior As Aplicacion.eModoPintarControles = app.ModoPintarControles
        app.ModoPintarControles = mode
        Try
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                ' Drawing happens in page units, and the transform scales them to the bitmap's
                ' pixels.
                g.ScaleTransform(CSng(escala), CSng(escala))
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Dim objectes As New ObjectesPagina(app)
                objectes.GenerarObjectesGrafics(pagina, incloureCamps, marcaAigua)
                objectes.DrawGrid(g)
                objectes.LlistaObjectes.PintaObjectes(g)
            End Using
        Finally
            app.ModoPintarControles = modeAnterior
        End Try
        Return bmp
    End Function

    ''' <summary>
    ''' Passa la imatge a blanc i negre amb tramat de Floyd-Steinberg. El resultat queda en 24 bits,
    ''' perquè el codificador TIFF de libgdiplus no en desa d'1 bit.
    ''' </summary>
    Private Shared Function Tramat(ByVal origen As Bitmap) As Bitmap
        Dim w As Integer = origen.Width, h As Integer = origen.Height
        Dim lum(w * h - 1) As Single
        Dim dadesO As BitmapData = origen.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        ' A row buffer spans the full stride, padding included, so one copy moves a whole scan
        ' line.
        Dim filaO(dadesO.Stride - 1) As Byte
        For y As Integer = 0 To h - 1
            Runtime.InteropServices.Marshal.Copy(dadesO.Scan0 + y * dadesO.Stride, filaO, 0, dadesO.Stride)
            For x As Integer = 0 To w - 1
                ' In 24bpp data the bytes are in blue, green, red order, so the standard luma
                ' weights are applied in that order.
                lum(y * w + x) = 0.114F * filaO(3 * x) + 0.587F * filaO(3 * x + 1) + 0.299F * filaO(3 * x + 2)
            Next
        Next
        origen.UnlockBits(dadesO)

        Dim desti As New Bitmap(w, h, PixelFormat.Format24bppRgb)
        desti.SetResolution(origen.HorizontalResolution, origen.VerticalResolution)
        Dim dadesD As BitmapData = desti.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
        Dim filaD(dadesD.Stride - 1) As Byte
        For y As Integer = 0 To h - 1
            ' The row starts all black (zeros), so only pixels that turn white need writing.
            Array.Clear(filaD, 0, filaD.Length)
            For x As Integer = 0 To w - 1
                Dim i As Integer = y * w + x
                ' Threshold at mid-grey: a luminance of 100 becomes 0 with an error of 100, and
                ' 200 becomes 255 with an error of -55.
                Dim nou As Single = If(lum(i) >= 128, 255, 0)
                Dim err As Single = lum(i) - nou
                If nou = 255 Then
                    filaD(3 * x) = 255 : filaD(3 * x + 1) = 255 : filaD(3 * x + 2) = 255
                End If
                ' The error is spread only to pixels not yet processed, with weights 7, 3, 5 and 1
                ' over 16; with an error of 100, the right neighbour gets 43.75. Edge checks keep
                ' every index inside the image.
                If x + 1 < w Then lum(i + 1) += err * 7 / 16
                If y + 1 < h Then
                    If x > 0 Then lum(i + w - 1) += err * 3 / 16
                    lum(i + w) += err * 5 / 16
                    If x + 1 < w Then lum(i + w + 1) += err / 16
                End If
            Next
            ' The whole row, padding included, is written back to the destination bitmap.
            Runtime.InteropServices.Marshal.Copy(filaD, 0, dadesD.Scan0 + y * dadesD.Stride, dadesD.Stride)
        Next
        desti.UnlockBits(dadesD)
        Return desti
    End Function

    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        SortirAplicacio()
    End Sub

    ''' <summary>
    ''' Treu els handlers perquè el visor deixi de cridar aquesta instància un cop tancat.
    ''' </summary>
    Private Sub SortirAplicacio()
        ' Detaches all three handlers that the constructor attached, so this instance stops
        ' receiving export and quit events.
        RemoveHandler _aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
        RemoveHandler _aplicacio.OnSaveFileAs, AddressOf Me.Aplicacion_OnSaveFileAs
        RemoveHandler _aplicacio.OnSaveMem, AddressOf Me.Aplicacion_OnSaveMem
    End Sub
End Class
