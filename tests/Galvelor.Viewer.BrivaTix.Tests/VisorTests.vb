Imports System.Drawing.Imaging
Imports Galvelor.Viewer.BrivaTix
Imports Galvelor.Viewer.IEvneniaViewer
Imports Xunit

''' <summary>El visor en un formulario bajo Xvfb, con imágenes creadas en una carpeta temporal.</summary>
Public Class VisorTests
    Implements IDisposable

    ''' <summary>Carpeta con guion en el nombre, como "mis-imagenes".</summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "mis-imagenes" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Created by Abrir and disposed in Dispose; tests that never call Abrir leave it Nothing,
    ''' which is why Dispose checks it.
    ''' </summary>
    Private _frm As Form
    ''' <summary>
    ''' Every helper below (Boton, Menu, PbImage, Tamano, Pixel) looks its controls up inside this
    ''' instance, so none of them can be used before Abrir.
    ''' </summary>
    Private _visor As EvneniaImgViewer_UC
    ''' <summary>Textos de los MessageBox que el visor ha mostrado (se cierran solos).</summary>
    Private ReadOnly _mensajes As New List(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so it keeps firing inside the modal loops of
    ''' message boxes, the print dialog and the preview; that is how Reloj_Tick closes them while a
    ''' test is blocked in PerformClick.
    ''' </summary>
    Private WithEvents _reloj As New Timer With {.Interval = 50}
    ''' <summary>Páginas de la última vista previa que se ha mostrado.</summary>
    Private _paginasVista As Integer
    ''' <summary>Primera y última página que se teclean en el diálogo de impresión (Nothing: todas).</summary>
    Private _rangoImpresion As String()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder with a.png,
    ''' b.jpg and c.tif, and Dispose removes it afterwards.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_dir)
        ' a.png 300x200 de paleta, roja con la esquina azul; b.jpg 80x120 verde; c.tif de tres páginas 60x40
        Paleta(300, 200).Save(Path.Combine(_dir, "a.png"), ImageFormat.Png)
        Imagen(80, 120, Color.Green).Save(Path.Combine(_dir, "b.jpg"), ImageFormat.Jpeg)
        ' c.tif is built byte by byte by Tiff, because libgdiplus cannot save a multi-page TIFF;
        ' its pages are blue, yellow and black, in that order.
        File.WriteAllBytes(Path.Combine(_dir, "c.tif"), Tiff(60, 40, Color.Blue, Color.Yellow, Color.Black))
    End Sub

    ''' <summary>Imagen de 8 bits indexada: roja, con un cuadrado azul de 20x20 arriba a la izquierda.</summary>
    Private Shared Function Paleta(ByVal w As Integer, ByVal h As Integer) As Bitmap
        ' Pixel bytes start at zero, so every pixel uses palette entry 0 (red) unless it is set to
        ' 1 below.
        Dim b As New Bitmap(w, h, PixelFormat.Format8bppIndexed)
        Dim pal As ColorPalette = b.Palette
        pal.Entries(0) = Color.Red
        pal.Entries(1) = Color.Blue
        ' The palette must be assigned back: changing the entries of the copy returned by Palette
        ' does not alter the bitmap.
        b.Palette = pal
        Dim d As BitmapData = b.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, b.PixelFormat)
        ' The buffer covers Stride bytes per row. Stride can be larger than w because rows are
        ' padded, so the index below is y * Stride + x, not y * w + x.
        Dim bytes(d.Stride * h - 1) As Byte
        For y As Integer = 0 To 19
            For x As Integer = 0 To 19
                bytes(y * d.Stride + x) = 1
            Next
        Next
        ' The whole buffer, row padding included, is copied over the locked bits; this overwrites
        ' every pixel, so the unset ones become index 0.
        Runtime.InteropServices.Marshal.Copy(bytes, 0, d.Scan0, bytes.Length)
        b.UnlockBits(d)
        Return b
    End Function

    ''' <summary>TIFF RGB sin comprimir, una página lisa por color (libgdiplus no escribe TIFF de varias páginas).</summary>
    Private Shared Function Tiff(ByVal w As Integer, ByVal h As Integer, ByVal ParamArray colores() As Color) As Byte()
        Dim ms As New MemoryStream
        Dim bw As New BinaryWriter(ms)
        ' BinaryWriter writes little-endian, which matches the byte order these four header bytes
        ' declare. The Int32 8 that follows points at the first directory, right after the 8
        ' header bytes.
        bw.Write(New Byte() {73, 73, 42, 0})
        bw.Write(8)
        For i As Integer = 0 To colores.Length - 1
            ' Each page is laid out as its directory, then three Int16 values of 8, then the
            ' pixels. The directory is a 2-byte count, nine 12-byte entries and a 4-byte next
            ' offset, hence 2 + 9*12 + 4, plus 6 for the three shorts. For the first 60x40 page,
            ' Position is 8, so pixeles = 128 and bits = 122.
            Dim pixeles As Long = ms.Position + 2 + 9 * 12 + 4 + 6
            Dim bits As Long = pixeles - 6
            bw.Write(CShort(9))
            ' Each entry is written as two Int16 values and two Int32 values, 12 bytes in all. The
            ' entries that hold offsets take bits and pixeles, so the offsets computed above must
            ' match this exact layout.
            For Each e As Integer() In {New Integer() {256, 4, 1, w}, New Integer() {257, 4, 1, h}, New Integer() {258, 3, 3, CInt(bits)},
                                         New Integer() {259, 3, 1, 1}, New Integer() {262, 3, 1, 2}, New Integer() {273, 4, 1, CInt(pixeles)},
                                         New Integer() {277, 3, 1, 3}, New Integer() {278, 4, 1, h}, New Integer() {279, 4, 1, w * h * 3}}
                bw.Write(CShort(e(0))) : bw.Write(CShort(e(1))) : bw.Write(e(2)) : bw.Write(e(3))
            Next
            ' The next-directory offset is the end of this page's pixels, or 0 on the last page.
            ' With 60x40, the first page ends at 128 + 7200 = 7328, where the second directory
            ' starts.
            bw.Write(If(i = colores.Length - 1, 0, CInt(pixeles + w * h * 3)))
            bw.Write(New Short() {8, 8, 8}.SelectMany(Function(x) BitConverter.GetBytes(x)).ToArray())
            ' Pixels are written R, G, B for each pixel, w*h times, which fills exactly the w*h*3
            ' bytes the entries declare.
            For k As Integer = 1 To w * h
                bw.Write(New Byte() {colores(i).R, colores(i).G, colores(i).B})
            Next
        Next
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' Creates a w x h bitmap in the default pixel format, filled with a single color; the callers
    ''' use it for the green, blue and yellow test images.
    ''' </summary>
    Private Shared Function Imagen(ByVal w As Integer, ByVal h As Integer, ByVal c As Color) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    ''' <summary>Formulario con el visor; pluginsDir hace de carpeta de plug-ins del anfitrión.</summary>
    Private Sub Abrir(Optional ByVal idioma As Lang = Lang.Castellano, Optional ByVal pluginsDir As String = Nothing, Optional ByVal historial As Boolean = False)
        ' The form is sized so the viewer panel is large enough for the fit and zoom assertions,
        ' which compare the picture box with its parent.
        _frm = New Form With {.Width = 900, .Height = 700}
        _visor = New EvneniaImgViewer_UC With {.Dock = DockStyle.Fill}
        ' These parameters are set before the form is shown; Idioma_de_menus_y_botones checks that
        ' the language chosen here reaches both the menus and the UI culture of the thread.
        _visor.AdViewerParametros.lang = idioma
        _visor.AdViewerParametros.ShowVersionList = historial
        _visor.AdViewerThumbnail.ThSizeWidth = 50
        _visor.AdViewerThumbnail.ThSizeHeight = 50
        Dim glob As New Globals With {.PathPlugins = If(pluginsDir, _dir)}
        ' The private glob field is replaced through reflection before Show, so the plugin folder
        ' (the test folder by default) is in place before the control is displayed.
        GetType(EvneniaImgViewer_UC).GetField("glob", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(_visor, glob)
        _frm.Controls.Add(_visor)
        ' The timer starts before Show, so a message box raised while the control first appears is
        ' already caught.
        _reloj.Start()
        _frm.Show()
        ' One DoEvents pass lets the shown form process its pending messages before the test
        ' starts calling the viewer.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs every 50 ms and handles any dialog the viewer has opened, so no test ever waits for a
    ''' user. The Mono WinForms type names and private fields are matched by name, so this handler
    ''' depends on that runtime.
    ''' </summary>
    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _reloj.Tick
        ' The open-forms list is copied first, because closing a dialog changes
        ' Application.OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                ' The text is read from the box's private field before it closes, so the test can
                ' later assert on _mensajes (Assert.Empty means no error was shown).
                _mensajes.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = DialogResult.OK
            ElseIf f.Visible AndAlso f.GetType().Name = "DialogForm" Then
                ' el diálogo de impresión se acepta como está, o con las páginas tecleadas
                If _rangoImpresion IsNot Nothing Then
                    ' The range group is found by its English caption and the Pages radio by its
                    ' mnemonic text; the page boxes are then taken left to right, so box 0 is the
                    ' first page and box 1 the last.
                    Dim rango As Control = f.Controls.Cast(Of Control)().First(Function(c) c.Text = "Print range")
                    rango.Controls.OfType(Of RadioButton)().First(Function(r) r.Text = "Pa&ges").PerformClick()
                    Dim cajas = rango.Controls.OfType(Of TextBox)().OrderBy(Function(t) t.Left).ToList()
                    For i As Integer = 0 To 1
                        cajas(i).Focus()
                        cajas(i).SelectAll()
                        For Each c As Char In _rangoImpresion(i)
                            ' Each character is passed to the text box's own WndProc as a
                            ' character message, so it goes through the same handling as real
                            ' typing. Setting Text directly would skip that path.
                            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cajas(i), {Message.Create(cajas(i).Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
                        Next
                    Next
                End If
                ' The dialog is accepted through its default button in every case; with no range
                ' set, it prints with its default settings.
                CType(f.AcceptButton, Button).PerformClick()
            ElseIf f.Visible AndAlso TypeOf f Is PrintPreviewDialog Then
                ' la vista previa se cierra en cuanto ha hecho sus páginas, y se cuentan
                Dim paginas = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(CType(f, PrintPreviewDialog).PrintPreviewControl)
                ' page_infos stays Nothing until the preview has built its pages, so the dialog is
                ' left open and checked again on a later tick; only then are the pages counted and
                ' the dialog closed.
                If paginas IsNot Nothing Then _paginasVista = CType(paginas, Array).Length : f.Close()
            End If
        Next
    End Sub

    ''' <summary>El color del píxel (x, y) de la imagen que muestra el visor.</summary>
    Private Function Pixel(ByVal x As Integer, ByVal y As Integer) As Integer
        ' Reads the image held by the picture box, so the coordinates are image pixels, not screen
        ' pixels, whatever the zoom.
        Return CType(PbImage.Image, Bitmap).GetPixel(x, y).ToArgb()
    End Function

    ''' <summary>
    ''' Find searches all nested controls; if the toolbar is missing, indexing (0) throws.
    ''' Items(nombre) matches by item Name and returns Nothing for an unknown name.
    ''' </summary>
    Private Function Boton(ByVal nombre As String) As ToolStripItem
        Return CType(_visor.Controls.Find("tsAdViewerUC", True)(0), ToolStrip).Items(nombre)
    End Function

    ''' <summary>
    ''' Walks the menu by item names, from the top bar down into each drop-down, and returns the
    ''' last item. An empty path returns Nothing; an unknown name in the middle of the path fails
    ''' when its DropDownItems is read.
    ''' </summary>
    Private Function Menu(ByVal ParamArray ruta() As String) As ToolStripMenuItem
        Dim items As ToolStripItemCollection = CType(_visor.Controls.Find("MnuEvneniaViewer", True)(0), MenuStrip).Items
        Dim m As ToolStripMenuItem = Nothing
        For Each n As String In ruta
            m = CType(items(n), ToolStripMenuItem)
            items = m.DropDownItems
        Next
        Return m
    End Function

    Private ReadOnly Property PbImage As PictureBox
        Get
            ' Looked up on each access, so it also works after the viewer has replaced or re-laid
            ' out its controls.
            Return CType(_visor.Controls.Find("pbImage", True)(0), PictureBox)
        End Get
    End Property

    Private Function Tamano() As Size
        Dim w, h As Integer
        ' The viewer fills w and h through its arguments with the size of the current image. This
        ' is the image size, not the size of the picture box, so it stays the same under zoom.
        _visor.getAmpleAltImatge(w, h)
        Return New Size(w, h)
    End Function

    <Fact>
    Public Sub Carga_de_carpeta_rutas_y_bytes_navegacion_y_paginas_tiff()
        ' Loading a folder picks up all three files; the names come back in the viewer's order,
        ' and the navigation calls are checked against that order.
        Abrir()
        _visor.LoadImg(_dir)
        Dim nombres() As String = _visor.GetNomImgsVisor
        Assert.Equal(3, nombres.Length)
        Dim tiff As Integer = Array.FindIndex(nombres, Function(n) n.EndsWith("c.tif"))

        _visor.DoLasttImg()
        Assert.Equal(nombres(2), _visor.NombreImg)
        _visor.DoPreviousImg()
        Assert.Equal(nombres(1), _visor.NombreImg)
        _visor.DoFirstImg()
        Assert.Equal(nombres(0), _visor.NombreImg)
        _visor.DoNextImg()
        Assert.Equal(nombres(1), _visor.NombreImg)

        ' miniaturas: una por imagen y una por página del TIFF; al elegir la de la 2ª página se ve esa página
        Dim panel As Control = _visor.Controls.Find("Table", True)(0)
        ' Five thumbnails: one each for a.png and b.jpg, plus one per page of the three-page
        ' c.tif.
        Assert.Equal(5, panel.Controls.Count)
        ' tiff + 1 lands on the TIFF's second page thumbnail, because the images before it have
        ' one thumbnail each and its pages follow in sequence. All pages are 60x40.
        _visor.NavegaSeleccio(tiff + 1)
        Assert.Equal(New Size(60, 40), Tamano())
        Dim paginas As ToolStripComboBox = CType(Boton("tscboSelTif"), ToolStripComboBox)
        Assert.Equal(3, paginas.Items.Count)
        paginas.Text = "1"
        ' Page 1 is blue and the next page is yellow, matching the order of colors given to Tiff,
        ' so the pixel color shows which page is on screen.
        Assert.Equal(Color.Blue.ToArgb(), CType(PbImage.Image, Bitmap).GetPixel(5, 5).ToArgb())
        Boton("tsbTifPost").PerformClick()
        Assert.Equal("2", paginas.Text)
        ' la carpeta lleva un guion en el nombre: cambiar de página no da error
        Assert.Empty(_mensajes)
        Assert.Equal(Color.Yellow.ToArgb(), CType(PbImage.Image, Bitmap).GetPixel(5, 5).ToArgb())

        ' A list of paths replaces the folder; the first path (b.jpg, 80x120) is the one shown.
        _visor.LoadImg(New String() {Path.Combine(_dir, "b.jpg"), Path.Combine(_dir, "a.png")})
        Assert.Equal(New Size(80, 120), Tamano())
        Assert.Equal(2, _visor.GetImgsVisor.Length)
        ' otra lista enseguida, con la carga de la anterior aún en marcha, y luego una carpeta con filtro
        _visor.LoadImg(New String() {Path.Combine(_dir, "a.png")})
        Assert.Equal(New Size(300, 200), Tamano())
        Assert.Single(_visor.GetImgsVisor)
        ' The filter keeps only b.jpg, so the 80x120 size proves the pattern was applied.
        _visor.LoadImg(_dir, "*.jpg")
        Assert.Equal(New Size(80, 120), Tamano())

        _visor.LoadImg(New Byte()() {File.ReadAllBytes(Path.Combine(_dir, "a.png"))})
        Assert.Equal(New Size(300, 200), Tamano())
        ' GetImgMostrada returns encoded bytes that decode back to the 300x200 image loaded from
        ' memory.
        Assert.Equal(New Size(300, 200), Image.FromStream(New MemoryStream(_visor.GetImgMostrada)).Size)
    End Sub

    <Fact>
    Public Sub Zoom_ajustes_giro_volteo_deshacer_rehacer_e_historial()
        ' historial:=True makes the viewer keep a version list, which the floating history window
        ' shows later in this test.
        Abrir(historial:=True)
        _visor.LoadImg(New String() {Path.Combine(_dir, "a.png")})
        Dim ancho As Integer = PbImage.Width
        _visor.DoZoomIn()
        Assert.True(PbImage.Width > ancho, "zoom in")
        ' Two zoom-outs are needed: the first only undoes the zoom-in, and the second goes below
        ' the starting width.
        _visor.DoZoomOut()
        _visor.DoZoomOut()
        Assert.True(PbImage.Width < ancho, "zoom out")
        _visor.DoFitWidth()
        Dim panelImg As Control = PbImage.Parent
        Assert.InRange(PbImage.Width, panelImg.Width - 2, panelImg.Width + 2)
        _visor.DoFitNormal()
        ' Normal fit shows the image at its own 300-pixel width.
        Assert.Equal(300, PbImage.Width)
        _visor.DoZoomQ1()
        Assert.True(PbImage.Height > panelImg.Height)
        _visor.DoFitHeight()
        Assert.InRange(PbImage.Height, panelImg.Height - 20, panelImg.Height + 2)

        _visor.DoRotate90()
        ' Rotating a.png by 90 degrees swaps 300x200 into 200x300.
        Assert.Equal(New Size(200, 300), Tamano())
        Menu("mnuImage", "mnuImageFlip", "mnuImageFlipHz").PerformClick()
        Assert.True(Boton("tsbUndo").Enabled)
        Boton("tsbUndo").PerformClick()
        ' Two undos remove the flip and then the rotation; with the stack empty, Undo is disabled.
        ' Redo then brings back only the rotation.
        Boton("tsbUndo").PerformClick()
        Assert.Equal(New Size(300, 200), Tamano())
        Assert.False(Boton("tsbUndo").Enabled)
        Boton("tsbRedo").PerformClick()
        Assert.Equal(New Size(200, 300), Tamano())

        ' historial: Original, giro y volteo; borrar desde el giro deja solo la original
        Dim hist As Form = Application.OpenForms.OfType(Of frmFloatingHistory)().First()
        Dim lista As ListView = CType(hist.Controls.Find("lvHistory", True)(0), ListView)
        ' The history still lists three entries (original, rotation, flip) after the undo and
        ' redo.
        Assert.Equal(3, lista.Items.Count)
        ' The delete acts on the focused entry; deleting from entry 1 also drops the later ones,
        ' leaving the original and its 300x200 size.
        lista.Items(1).Focused = True
        CType(hist.Controls.Find("tsHistory", True)(0), ToolStrip).Items("tsbHistDel").PerformClick()
        Assert.Equal(1, lista.Items.Count)
        Assert.Equal(New Size(300, 200), Tamano())
    End Sub

    ''' <summary>Elige la imagen en la lista de números de la barra, como el usuario.</summary>
    Private Sub Mostrar(ByVal archivo As String)
        ' The combo index is the image's position in GetNomImgsVisor. DoEvents lets the selection
        ' change be handled before the test reads the picture box.
        CType(Boton("tscboSelImg"), ToolStripComboBox).SelectedIndex = Array.FindIndex(_visor.GetNomImgsVisor, Function(n) n.EndsWith(archivo))
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Volteo_y_copia_del_png_de_paleta()
        Abrir()
        _visor.LoadImg(_dir)
        Mostrar("a.png")
        Dim azul As Integer = Color.Blue.ToArgb()
        Dim w As Integer = PbImage.Image.Width
        Dim h As Integer = PbImage.Image.Height
        ' The blue square fills pixels 0 to 19 in each direction, so (2, 2) is blue. After a
        ' horizontal flip it appears at (w-3, 2), and after a further vertical flip at (w-3, h-3).
        Assert.Equal(azul, Pixel(2, 2))
        Boton("tsbHorizontal").PerformClick()
        Assert.Equal(azul, Pixel(w - 3, 2))
        Menu("mnuImage", "mnuImageFlip", "mnuImageFlipVt").PerformClick()
        Assert.Equal(azul, Pixel(w - 3, h - 3))

        ' Copiar no termina el programa (bajo Xvfb el portapapeles de Mono queda vacío)
        Boton("tsbCopy").PerformClick()
    End Sub

    <Fact>
    Public Sub Rehacer_un_giro_deshecho_y_ventana_de_historial()
        Abrir()
        _visor.LoadImg(_dir)
        Mostrar("a.png")
        ' Undo and Redo are driven through the toolbar here, rather than through the Do methods,
        ' to exercise the button handlers.
        Boton("tsbRotate90").PerformClick()
        Boton("tsbUndo").PerformClick()
        Assert.Equal(New Size(300, 200), Tamano())
        Assert.True(Boton("tsbRedo").Enabled)
        Boton("tsbRedo").PerformClick()
        Assert.Equal(New Size(200, 300), Tamano())

        ' Ventana > Historial: la original y el giro, con el giro elegido
        Menu("mnuWindow", "mnuWHistory").PerformClick()
        Dim hist As Form = Application.OpenForms.OfType(Of frmFloatingHistory)().First()
        Assert.True(hist.Visible)
        Dim lista As ListView = CType(hist.Controls.Find("lvHistory", True)(0), ListView)
        Assert.Equal(2, lista.Items.Count)
        ' With redo applied, the selected history entry is the rotation (index 1), not the
        ' original.
        Assert.True(lista.Items(1).Selected)
    End Sub

    <Fact>
    Public Sub Ajuste_de_cada_imagen_nueva_y_del_modo_elegido()
        Abrir()
        _visor.LoadImg(_dir)
        Mostrar("b.jpg")
        Mostrar("a.png")
        ' 300x200 apaisada tras la vertical: el cuadro sigue su proporción, no la de la imagen anterior
        Assert.Equal(1.5, PbImage.Width / PbImage.Height, 1)
        Mostrar("b.jpg")
        Dim panelImg As Control = PbImage.Parent
        Boton("tsbWidth").PerformClick()
        Assert.InRange(PbImage.Width, panelImg.Width - 20, panelImg.Width + 2)
        Menu("mnuImage", "mnuImageFit", "mnuImageFitBest").PerformClick()
        Assert.InRange(PbImage.Height, panelImg.Height - 20, panelImg.Height + 2)
        ' b.jpg is 80x120, so fitting its height leaves its width at two thirds of that height,
        ' which must be below two thirds of the panel width.
        Assert.True(PbImage.Width < panelImg.Width * 2 / 3)
        ' el modo elegido sigue en la imagen siguiente
        Boton("tsbHeight").PerformClick()
        Mostrar("a.png")
        Assert.InRange(PbImage.Height, panelImg.Height - 20, panelImg.Height + 2)
        ' Height mode carries over to a.png: at panel height, its 3:2 proportion makes it wider
        ' than the panel.
        Assert.True(PbImage.Width > panelImg.Width)
        ' tamaño original: cada imagen con el suyo
        Boton("tsbNormal").PerformClick()
        Mostrar("b.jpg")
        ' Normal mode shows each image at its own size, so b.jpg goes back to 80x120 rather than
        ' keeping a.png's box.
        Assert.Equal(New Size(80, 120), PbImage.Size)
    End Sub

    Private Sub Arrastrar(ByVal desde As Point, ByVal hasta As Point)
        ' The protected mouse handlers are called through reflection with the left button, which
        ' runs the selection logic at once without going through the message queue.
        Dim invocar = Sub(nombre As String, p As Point) GetType(Control).GetMethod(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(PbImage, New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        invocar("OnMouseDown", desde)
        invocar("OnMouseMove", hasta)
        invocar("OnMouseUp", hasta)
    End Sub

    <Fact>
    Public Sub Recorte_con_la_seleccion_y_zonas_marcadas()
        Abrir()
        _visor.LoadImg(New String() {Path.Combine(_dir, "a.png")})
        _visor.DoFitNormal()
        ' At normal size, picture box coordinates equal image coordinates, so dragging from
        ' (10,10) to (110,60) selects a 100x50 rectangle at (10,10).
        Arrastrar(New Point(10, 10), New Point(110, 60))
        Dim zona As String = "zona"
        Dim col As Color
        Dim rect As Rectangle
        ' Called with a name; it returns True and fills the color and rectangle through its
        ' arguments from the current mouse selection.
        Assert.True(_visor.afegirRectangleZones(zona, col, rect))
        Assert.Equal(New Rectangle(10, 10, 100, 50), rect)

        Dim cols() As Color = _visor.afegirRectanglesZones(New Rectangle() {New Rectangle(200, 100, 50, 50)}, New String() {"b"}, True)
        Dim pintado As New Bitmap(PbImage.Width, PbImage.Height)
        PbImage.DrawToBitmap(pintado, New Rectangle(Point.Empty, pintado.Size))
        ' The point (200,125) lies on the added zone's rectangle, so the painted picture there
        ' shows the color returned for it. After the zone is removed, the red image shows through
        ' again.
        Assert.Equal(cols(0).ToArgb(), pintado.GetPixel(200, 125).ToArgb())
        _visor.eliminarRectangleZones(1)
        PbImage.DrawToBitmap(pintado, New Rectangle(Point.Empty, pintado.Size))
        Assert.Equal(Color.Red.ToArgb(), pintado.GetPixel(200, 125).ToArgb())
        _visor.resetRectangleZones()

        ' Cropping uses the selection still held from the drag above, giving a 100x50 image that
        ' can be undone.
        Menu("mnuEdit", "mnuEditCrop").PerformClick()
        Assert.Equal(New Size(100, 50), Tamano())
        Assert.True(Boton("tsbUndo").Enabled)
        ' sin selección (menos de 10 píxeles) no se recorta
        Arrastrar(New Point(5, 5), New Point(8, 8))
        ' A 3-pixel drag is below the selection threshold, so the crop menu item is disabled.
        Assert.False(Menu("mnuEdit", "mnuEditCrop").Enabled)
    End Sub

    <Fact>
    Public Sub Giro_deshacer_recorte_e_historial_en_la_proporcion_de_su_imagen()
        Abrir(historial:=True)
        _visor.LoadImg(New String() {Path.Combine(_dir, "a.png")})
        ' la imagen se pinta estirada en el cuadro: tras cada paso, el cuadro tiene la proporción de la imagen nueva
        Dim proporcion As Action = Sub() Assert.InRange(PbImage.Width * PbImage.Image.Height / (PbImage.Height * PbImage.Image.Width), 0.97, 1.03)
        Boton("tsbRotate90").PerformClick()
        proporcion()
        Boton("tsbUndo").PerformClick()
        proporcion()
        Boton("tsbRedo").PerformClick()
        proporcion()
        Arrastrar(New Point(10, 10), New Point(110, 60))
        Menu("mnuEdit", "mnuEditCrop").PerformClick()
        Assert.Equal(New Size(100, 50), Tamano())
        proporcion()
        Dim hist As Form = Application.OpenForms.OfType(Of frmFloatingHistory)().First()
        ' Jumping to the first history entry restores the 300x200 original even after the crop.
        CType(hist.Controls.Find("tsHistory", True)(0), ToolStrip).Items("tsbHistFirst").PerformClick()
        Assert.Equal(New Size(300, 200), Tamano())
        proporcion()
    End Sub

    ''' <summary>Imprime desde el menú, sin vista previa, y devuelve cuántas páginas salen.</summary>
    Private Function PaginasImpresas() As Integer
        Dim paginas As Integer
        ' The viewer's private print document is read through reflection, so the test can count
        ' the pages it actually emits.
        Dim documento = CType(GetType(EvneniaImgViewer_UC).GetProperty("m_PrintDocument", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(_visor), Printing.PrintDocument)
        ' Each PrintPage event adds one page. The handler is removed right after the print, so a
        ' second call counts from zero and does not add a second handler.
        Dim contar As Printing.PrintPageEventHandler = Sub() paginas += 1
        AddHandler documento.PrintPage, contar
        ' The print dialog is accepted by Reloj_Tick; the count is read only after PerformClick
        ' returns, so printing must be finished by then.
        Menu("mnuFile", "mnuFilePrint", "mnuPrintnotPreview").PerformClick()
        RemoveHandler documento.PrintPage, contar
        Return paginas
    End Function

    <Fact>
    Public Sub Dos_impresiones_seguidas_con_una_pagina_por_imagen()
        Abrir()
        _visor.LoadImg(_dir)
        ' a.png, b.jpg y las tres páginas de c.tif, cada vez
        For vez As Integer = 1 To 2
            ' The second run must also produce five pages, so printing has to start again from the
            ' first image each time.
            Assert.Equal(5, PaginasImpresas())
        Next
    End Sub

    <Fact>
    Public Sub Impresion_de_un_rango_que_pasa_de_la_ultima_pagina()
        Abrir()
        _visor.LoadImg(_dir)
        ' de cinco páginas, de la 4 a la 7: salen la 4 y la 5
        _rangoImpresion = {"4", "7"}
        ' Pages 4 and 5 are the second and third pages of c.tif; the end of the range is cut at
        ' the last page without any message being shown.
        Assert.Equal(2, PaginasImpresas())
        Assert.Empty(_mensajes)
    End Sub

    <Fact>
    Public Sub Dos_vistas_previas_con_una_pagina_por_imagen()
        Abrir()
        _visor.LoadImg(_dir)
        ' a.png, b.jpg y las tres páginas de c.tif; la segunda vez, desde el botón de la barra
        Menu("mnuFile", "mnuFilePrint", "mnuPrintPreview").PerformClick()
        Assert.Equal(5, _paginasVista)
        ' The counter is reset, so the second assertion proves the toolbar preview built its own
        ' five pages.
        _paginasVista = 0
        Boton("tsbPrintPreview").PerformClick()
        Assert.Equal(5, _paginasVista)
    End Sub

    <Theory>
    <InlineData(Lang.Castellano, "&Archivo", "es-ES")>
    <InlineData(Lang.Catalan, "&Fitxer", "ca-ES")>
    <InlineData(Lang.Ingles, "&File", "en-GB")>
    Public Sub Idioma_de_menus_y_botones(ByVal idioma As Lang, ByVal archivo As String, ByVal cultura As String)
        Abrir(idioma)
        Assert.Equal(archivo, Menu("mnuFile").Text)
        ' Choosing a language also changes the UI culture of the current thread, which a later
        ' test on the same thread would see.
        Assert.Equal(cultura, Threading.Thread.CurrentThread.CurrentUICulture.Name)
    End Sub

    <Fact>
    Public Sub Plugin_de_la_carpeta_recibe_la_imagen_y_devuelve_una_version()
        Dim plugins As String = Path.Combine(_dir, "plugins")
        Directory.CreateDirectory(plugins)
        Dim fuente As String =
            "using System.Drawing; using System.Windows.Forms; using Galvelor.Viewer.IInterfaces;" &
            "public class Girar : IPlugin {" &
            " public IHost Host { get; set; } public string Name { get { return ""Girar""; } }" &
            " public event IPlugin.TrabajoCompletadoEventHandler TrabajoCompletado;" &
            " public void Initialize() { var m = new ToolStripMenuItem(""Girar""); m.Name = ""Girar"";" &
            "  m.Click += (s, e) => { var b = new Bitmap(Host.GetImage()); b.RotateFlip(RotateFlipType.Rotate90FlipNone); Host.SetImage(b); TrabajoCompletado(true); };" &
            "  Host.AddMenu(new[] { m }, true); } }"
        ' The plugin is compiled into plugins\Girar.dll against the host interfaces assembly; the
        ' folder sits inside _dir, so Dispose removes it with the rest.
        Dim opciones As New CodeDom.Compiler.CompilerParameters(New String() {"System.dll", "System.Drawing.dll", "System.Windows.Forms.dll", GetType(Galvelor.Viewer.IHost.Host).Assembly.Location}, Path.Combine(plugins, "Girar.dll"))
        Dim res = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(opciones, fuente)
        Assert.Empty(res.Errors)

        Abrir(pluginsDir:=plugins)
        _visor.LoadImg(New String() {Path.Combine(_dir, "a.png")})
        ' The plugin added a menu item named Girar under the plugins menu. Clicking it rotates the
        ' image through Host.SetImage, and the 200x300 size shows the result came back into the
        ' viewer.
        Menu("mnuPlugins", "Girar").PerformClick()
        Assert.Equal(New Size(200, 300), Tamano())
        ' The plugin's change is undoable, so the viewer recorded it like its own edits.
        Boton("tsbUndo").PerformClick()
        Assert.Equal(New Size(300, 200), Tamano())
    End Sub

    <Fact>
    Public Sub Lista_de_nombres_con_el_de_cada_imagen_de_la_carpeta()
        Abrir()
        _visor.LoadImg(_dir)
        Dim nombres As ToolStripComboBox = CType(Boton("tscboSelNomImg"), ToolStripComboBox)
        ' The name combo holds the bare file names, in the same order as the full paths returned
        ' by GetNomImgsVisor.
        Assert.Equal(_visor.GetNomImgsVisor.Select(Function(n) Path.GetFileName(n)), nombres.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
        Assert.Equal(0, nombres.SelectedIndex)
    End Sub

    <Fact>
    Public Sub El_panel_de_miniaturas_cuenta_cada_imagen_una_vez()
        Abrir()
        _visor.LoadImg(_dir)
        Dim panel = CType(_visor.Controls.Find("UsrPanelScroll1", True)(0), Galvelor.Viewer.LorvaLio.usrPanelScroll)
        ' a.png, b.jpg y las tres páginas de c.tif
        Assert.Equal(5, panel.NumeroImatges())
    End Sub

    <Fact>
    Public Sub Borrar_la_ultima_miniatura_con_la_lista_de_nombres_visible()
        ' carpeta sin guion en el nombre
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "imagenes" & Guid.NewGuid().ToString("N"))
        ' This test builds its own folder of three single-page PNGs and deletes it in Finally, so
        ' it is removed even if an assertion fails.
        Directory.CreateDirectory(carpeta)
        Try
            Imagen(80, 120, Color.Green).Save(Path.Combine(carpeta, "a.png"), ImageFormat.Png)
            Imagen(60, 40, Color.Blue).Save(Path.Combine(carpeta, "b.png"), ImageFormat.Png)
            Imagen(40, 60, Color.Yellow).Save(Path.Combine(carpeta, "c.png"), ImageFormat.Png)
            Abrir()
            ' Only the name combo is visible, which is the toolbar state this deletion is checked
            ' under.
            _visor.AdViewerBotonera.visibletsbNaCombo = False
            _visor.AdViewerBotonera.visibletsbNaNomImgCombo = True
            _visor.LoadImg(carpeta)
            Dim tabla As Control = _visor.Controls.Find("Table", True)(0)
            ' The last child of the Table control is taken as the last thumbnail; its private
            ' context-menu item is read through reflection and clicked.
            Dim ultima As Control = tabla.Controls(tabla.Controls.Count - 1)
            ' menú contextual de la miniatura > Eliminar
            CType(ultima.GetType().GetProperty("tsmTHEliminar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ultima), ToolStripMenuItem).PerformClick()
            Dim nombres As ToolStripComboBox = CType(Boton("tscboSelNomImg"), ToolStripComboBox)
            Assert.Equal(2, nombres.Items.Count)
            ' After the last of three images is deleted, two names remain and the selection moves
            ' to the new last one, index 1.
            Assert.Equal(1, nombres.SelectedIndex)
        Finally
            Directory.Delete(carpeta, True)
        End Try
    End Sub

    ''' <summary>d.jpg, 300x200 verde a 150 puntos por pulgada.</summary>
    Private Function Jpeg150() As String
        ' d.jpg is written into _dir, so Dispose removes it; only the tests that call Jpeg150 load
        ' it.
        Dim ruta As String = Path.Combine(_dir, "d.jpg")
        Dim ms As New MemoryStream
        Imagen(300, 200, Color.Green).Save(ms, ImageFormat.Jpeg)
        ' cabecera JFIF: 150 puntos por pulgada (libgdiplus no guarda la resolución)
        Dim jpg() As Byte = ms.ToArray()
        ' These three bytes are written at fixed offsets of the encoder's output, so they only
        ' land in the header fields described above if that output starts with a JFIF header.
        jpg(13) = 1 : jpg(15) = 150 : jpg(17) = 150
        File.WriteAllBytes(ruta, jpg)
        Return ruta
    End Function

    <Fact>
    Public Sub Zoom_de_una_imagen_de_150_ppp_escalada()
        Dim ruta As String = Jpeg150()
        Abrir()
        ' Scaling is switched on through the private glob field after Abrir and before LoadImg, so
        ' the load already uses it.
        CType(GetType(EvneniaImgViewer_UC).GetField("glob", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(_visor), Globals).EscalarImg = True
        _visor.LoadImg(New String() {ruta})
        ' With scaling on, the 300-pixel-wide image at 150 dpi is shown 200 pixels wide.
        Assert.Equal(200, PbImage.Image.Width)
        ' al acercar no se pinta más grande que la imagen original
        _visor.DoZoomIn()
        ' After a zoom-in, the shown image grows but stays at most the 300 pixels of the original.
        Assert.InRange(PbImage.Image.Width, 200, 300)
    End Sub

    <Fact>
    Public Sub Giro_de_la_zona_de_recorte_en_una_imagen_escalada()
        Dim ruta As String = Jpeg150()
        Abrir()
        Dim glob As Globals = CType(GetType(EvneniaImgViewer_UC).GetField("glob", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(_visor), Globals)
        glob.EscalarImg = True
        glob.ShowColorShapeCrop = True
        _visor.LoadImg(New String() {ruta})
        ' zona dibujada con el ratón (el lado de arriba y luego el alto) y girada 10 grados por el
        ' anfitrión: el ángulo es el del giro, sea cual sea la escala
        Arrastrar(New Point(20, 20), New Point(120, 20))
        Arrastrar(New Point(120, 20), New Point(120, 70))
        _visor.FloatRotate(10)
        Dim angulo As Double
        Dim rect As Rectangle
        _visor.getAngleRectangle(angulo, rect)
        ' After a 10-degree rotation the zone reports about -10 degrees, within half a degree.
        Assert.InRange(angulo, -10.5, -9.5)
        ' el ángulo que pone el anfitrión se ve tal cual: puesto a -10 y girado 10 grados atrás, queda recto
        _visor.setAngleRectangle(-10, rect)
        _visor.FloatRotate(-10)
        _visor.getAngleRectangle(angulo, rect)
        Assert.InRange(angulo, -0.5, 0.5)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _reloj.Dispose()
        ' Tests such as Lista_de_nombres never create a form, so _frm can be Nothing here.
        If _frm IsNot Nothing Then _frm.Dispose()
        ' la ventana de historial es de cada visor: no queda para la prueba siguiente
        For Each f As Form In Application.OpenForms.OfType(Of frmFloatingHistory)().ToList()
            ' History windows are separate open forms; each one is disposed here, so a later test
            ' that picks the first frmFloatingHistory cannot get a stale one.
            f.Dispose()
        Next
        Try
            ' An IOException while deleting is swallowed, leaving the folder in the temp directory
            ' rather than failing the test; other exceptions still propagate.
            Directory.Delete(_dir, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
