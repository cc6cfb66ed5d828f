Imports System.Runtime.InteropServices

''' <summary>
''' Las imágenes del visor, por índice: las carga (carpeta, carpeta y filtro, rutas, bytes, Image,
''' URL, DIB), guarda sus versiones y páginas TIFF y hace las miniaturas. Las cargas de rutas y de
''' carpeta con filtro solo anotan los ficheros; LoadThread (en segundo plano) o el primer acceso
''' a cada imagen los leen.
''' </summary>
Public Class EvneniaImgManager_Net20
    Implements IEvneniaImgManager

    ''' <summary>
    ''' Only Load(String) on a folder uses this list, matching it against the lowercased extension.
    ''' The filtered overload uses its search pattern instead, and a single file path is never
    ''' checked against it.
    ''' </summary>
    Private Shared ReadOnly extensiones() As String = {".bmp", ".gif", ".jpg", ".jpeg", ".png", ".tif", ".tiff"}

    ''' <summary>
    ''' Holds one entry per image in display order, and every public image number indexes into it.
    ''' It stays Nothing until the first load; GetCount, GetFilesImg and GetVerListIsNothing treat
    ''' that as an empty viewer.
    ''' </summary>
    Private _lista As List(Of EvneniaImgVersionList_Net20)
    ''' <summary>
    ''' GetThCol replaces this with a fresh list on each call, so GetThColPath always matches the
    ''' collection GetThCol returned last.
    ''' </summary>
    Private _thPaths As New ArrayList

    Public Event IndexIncrease() Implements IEvneniaImgManager.IndexIncrease

    Public Property indexImg As Integer Implements IEvneniaImgManager.indexImg
    Public Property ThWidth As Integer = 100 Implements IEvneniaImgManager.ThWidth
    Public Property ThHeight As Integer = 100 Implements IEvneniaImgManager.ThHeight
    Public Property CheckResolution As Boolean = True Implements IEvneniaImgManager.CheckResolution
    Public Property BuscarMultiTiff As Boolean = True Implements IEvneniaImgManager.BuscarMultiTiff
    Public Property PararCarga As Boolean Implements IEvneniaImgManager.PararCarga
    Public Property NeedTh As Boolean Implements IEvneniaImgManager.NeedTh
    Public Property Img As Image Implements IEvneniaImgManager.Img
    Public Property iActual As Integer Implements IEvneniaImgManager.iActual

    ''' <summary>
    ''' The getter returns a new array holding the same entries. The setter casts each element with
    ''' CType, so any other implementation of the interface throws InvalidCastException.
    ''' </summary>
    Public Property EvneniaImgVersionList As IEvneniaImgVersionList() Implements IEvneniaImgManager.EvneniaImgVersionList
        Get
            If _lista Is Nothing Then Return Nothing
            Return _lista.ToArray()
        End Get
        Set(ByVal value As IEvneniaImgVersionList())
            _lista = New List(Of EvneniaImgVersionList_Net20)
            For Each v As IEvneniaImgVersionList In value
                _lista.Add(CType(v, EvneniaImgVersionList_Net20))
            Next
        End Set
    End Property

#Region "Carga"

    ''' <summary>
    ''' New entries copy the manager's current thumbnail size, CheckResolution and NeedTh. Changing
    ''' those properties later does not update existing entries, except that GetThCol re-copies
    ''' ThWidth and ThHeight.
    ''' </summary>
    Private Function Nueva(ByVal nombre As String) As EvneniaImgVersionList_Net20
        Dim v As New EvneniaImgVersionList_Net20
        v.PathImg = nombre
        v.ThWidth = ThWidth
        v.ThHeight = ThHeight
        v.CheckResolution = CheckResolution
        v.NeedTh = NeedTh
        Return v
    End Function

    ''' <summary>
    ''' Resetting PararCarga here stops an earlier stop request from also halting loads of the new
    ''' list. Only names are recorded; nothing is read.
    ''' </summary>
    Private Sub NuevaLista(ByVal nombres As IEnumerable(Of String))
        PararCarga = False
        indexImg = 0
        _lista = New List(Of EvneniaImgVersionList_Net20)
        For Each nombre As String In nombres
            _lista.Add(Nueva(nombre))
        Next
    End Sub

    ''' <summary>
    ''' Guarda bytes como original de la imagen. Con CheckResolution, una imagen sin resolución
    ''' pasa a 96 ppp; con BuscarMultiTiff se guardan aparte las páginas de un TIFF de varias.
    ''' </summary>
    Private Sub Registrar(ByVal v As EvneniaImgVersionList_Net20, ByVal bytes As Byte())
        ' The image is decoded once, both to check its resolution and to find its TIFF pages. The
        ' original bytes are stored as given unless they are re-encoded below.
        Using im As Image = BytesAImg(bytes)
            ' A resolution of 1 or less counts as missing. For example, an image reporting 0×0 dpi
            ' is redrawn at 96×96 and stored as PNG, so the stored format can differ from the
            ' input.
            If CheckResolution AndAlso (im.HorizontalResolution <= 1 OrElse im.VerticalResolution <= 1) Then
                Using bmp As New Bitmap(im)
                    bmp.SetResolution(96, 96)
                    bytes = ImgABytes(bmp)
                End Using
            End If
            ' AddImg clears earlier versions and pages and resets both current indices, so
            ' registering again discards an entry's history.
            v.AddImg(bytes)
            ' RawFormat is read from the decoded input, so pages are still split after a PNG
            ' re-encode. Only two or more pages are stored; a single-page TIFF leaves the page
            ' list empty, which GetNumImg and IsMultitif rely on.
            If BuscarMultiTiff AndAlso im.RawFormat.Equals(ImageFormat.Tiff) Then
                Dim paginas As Integer = im.GetFrameCount(FrameDimension.Page)
                If paginas > 1 Then
                    For p As Integer = 0 To paginas - 1
                        ' SelectActiveFrame changes what im shows. Copying the frame into a new
                        ' Bitmap before encoding gives each page its own pixels.
                        im.SelectActiveFrame(FrameDimension.Page, p)
                        Using pag As New Bitmap(im)
                            v.AddColTIF(ImgABytes(pag))
                        End Using
                    Next
                End If
            End If
        End Using
    End Sub

    ''' <summary>Lee del disco, una sola vez, una imagen anotada por su ruta.</summary>
    Private Function Preparar(ByVal numImg As Integer) As EvneniaImgVersionList_Net20
        ' An index out of range throws here. The lock stops LoadThread and a foreground access
        ' from reading the same image twice. An entry whose file is missing stays empty and is
        ' retried on every access.
        Dim v As EvneniaImgVersionList_Net20 = _lista(numImg)
        SyncLock v
            If v.GetVerCount() = 0 AndAlso File.Exists(v.PathImg) Then Registrar(v, File.ReadAllBytes(v.PathImg))
        End SyncLock
        Return v
    End Function

    ''' <summary>
    ''' Reads every entry synchronously, so the folder and download overloads return with all images
    ''' decoded.
    ''' </summary>
    Private Sub CargarTodas()
        For i As Integer = 0 To _lista.Count - 1
            Preparar(i)
        Next
    End Sub

    ''' <summary>Una carpeta (sus ficheros de imagen) o un fichero.</summary>
    Public Overloads Sub Load(ByVal sPath As String) Implements IEvneniaImgManager.Load
        ' A path that is neither an existing folder nor an existing file still becomes a one-entry
        ' list. That entry stays empty, so GetImg returns Nothing for it.
        If Directory.Exists(sPath) Then
            NuevaLista(Directory.GetFiles(sPath).Where(Function(f) extensiones.Contains(Path.GetExtension(f).ToLowerInvariant())))
        Else
            NuevaLista(New String() {sPath})
        End If
        CargarTodas()
    End Sub

    ''' <summary>
    ''' Only records the paths; LoadThread, LoadThreading or the first access through Preparar reads
    ''' each file.
    ''' </summary>
    Public Overloads Sub Load(ByVal ArrString As String()) Implements IEvneniaImgManager.Load
        NuevaLista(ArrString)
    End Sub

    Public Overloads Sub Load(ByVal sPath As String, ByVal sFilter As String) Implements IEvneniaImgManager.Load
        ' sFilter is a Directory.GetFiles search pattern such as "*.tif". Nothing is read yet.
        NuevaLista(Directory.GetFiles(sPath, sFilter))
    End Sub

    Public Overloads Sub Load(ByVal imgbyData As Byte()) Implements IEvneniaImgManager.Load
        Load(New Byte()() {imgbyData})
    End Sub

    Public Overloads Sub Load(ByVal ByteArray As Byte()()) Implements IEvneniaImgManager.Load
        ' The bytes are registered right away, so Preparar finds versions and never looks on disk
        ' for the "ImagenN" names.
        NuevaLista(ByteArray.Select(Function(b, i) "Imagen" & (i + 1)))
        For i As Integer = 0 To ByteArray.Length - 1
            Registrar(_lista(i), ByteArray(i))
        Next
    End Sub

    ''' <summary>Pone una imagen (Image, PictureBox o bytes) en la posición IndexImg.</summary>
    Public Overloads Sub Load(ByVal NewImg As Object, ByVal IndexImg As Integer) Implements IEvneniaImgManager.Load
        ' A PictureBox is swapped for its Image. A Byte() is used as is, and an Image is
        ' re-encoded as PNG.
        If TypeOf NewImg Is PictureBox Then NewImg = CType(NewImg, PictureBox).Image
        Dim bytes As Byte() = TryCast(NewImg, Byte())
        If TypeOf NewImg Is Image Then bytes = ImgABytes(CType(NewImg, Image))
        ' Creating an empty list first also resets indexImg and PararCarga.
        If _lista Is Nothing Then NuevaLista(New String() {})
        ' Pads the list with empty placeholders. For example, with 2 entries and IndexImg 4, the
        ' code adds "Imagen3", "Imagen4" and "Imagen5", and only index 4 is then filled.
        While _lista.Count <= IndexImg
            _lista.Add(Nueva("Imagen" & (_lista.Count + 1)))
        End While
        Registrar(_lista(IndexImg), bytes)
    End Sub

    ''' <summary>ColImgCount posiciones vacías, que se llenan luego con Load(Object, Integer).</summary>
    Public Overloads Sub Load(ByVal ColImgCount As Integer) Implements IEvneniaImgManager.Load
        ' Names are 1-based, so ColImgCount 3 gives "Imagen1" to "Imagen3". Zero gives an empty
        ' list, and a negative count makes Enumerable.Range throw.
        NuevaLista(Enumerable.Range(1, ColImgCount).Select(Function(i) "Imagen" & i))
    End Sub

    ''' <summary>
    ''' Descarga sUriURL en sCarpetaDestino con el nombre sNombreFicheroOrigen, por el proxy HTTP
    ''' indicado si sUtilizoProxy, la carga y, con bBorrarDescarga, borra el fichero descargado.
    ''' </summary>
    Public Overloads Sub Load(ByVal sUriURL As String, ByVal sNombreFicheroOrigen As String, ByVal sUtilizoProxy As Boolean, ByVal Servidor As String, ByVal sPuerto As Integer, ByVal sTipoProxy As String, ByVal sUsuario As String, ByVal sPwd As String, ByVal sCarpetaDestino As String, ByVal bBorrarDescarga As Boolean) Implements IEvneniaImgManager.Load
        ' DownloadFile overwrites any file already at this path.
        Dim destino As String = Path.Combine(sCarpetaDestino, sNombreFicheroOrigen)
        Using wc As New Net.WebClient
            If sUtilizoProxy Then
                Dim proxy As New Net.WebProxy(Servidor, sPuerto)
                ' Credentials are attached only when a user name is given; otherwise the proxy is
                ' used without them.
                If Not String.IsNullOrEmpty(sUsuario) Then proxy.Credentials = New Net.NetworkCredential(sUsuario, sPwd)
                wc.Proxy = proxy
            End If
            wc.DownloadFile(sUriURL, destino)
        End Using
        ' CargarTodas reads the whole file into memory before the optional delete. PathImg keeps
        ' the path even after the file is gone.
        NuevaLista(New String() {destino})
        CargarTodas()
        If bBorrarDescarga Then File.Delete(destino)
    End Sub

    ''' <summary>
    ''' Un DIB en memoria (BITMAPINFOHEADER, paleta y píxeles, lo que entregan el escáner y el
    ''' portapapeles): se le antepone la cabecera de fichero BMP. Sin sLength se calcula la longitud.
    ''' </summary>
    Public Overloads Sub Load(ByRef hdib As IntPtr, Optional ByVal sLength As Integer = 0) Implements IEvneniaImgManager.Load
        ' These are BITMAPINFOHEADER fields: size at offset 0, width 4, height 8, bit count 14,
        ' compression 16, image size 20 and colours used 32.
        Dim biSize As Integer = Marshal.ReadInt32(hdib, 0)
        Dim ancho As Integer = Marshal.ReadInt32(hdib, 4)
        Dim alto As Integer = Marshal.ReadInt32(hdib, 8)
        Dim bitCount As Integer = Marshal.ReadInt16(hdib, 14)
        Dim compresion As Integer = Marshal.ReadInt32(hdib, 16)
        Dim sizeImage As Integer = Marshal.ReadInt32(hdib, 20)
        Dim clrUsed As Integer = Marshal.ReadInt32(hdib, 32)
        ' A paletted DIB with no colour count has a full palette of 2^bits entries. For 8 bits
        ' that is 256 entries × 4 bytes = 1024 bytes.
        If clrUsed = 0 AndAlso bitCount <= 8 Then clrUsed = 1 << bitCount
        Dim paleta As Integer = clrUsed * 4
        ' Compression 3 is BI_BITFIELDS. With a 40-byte header, three 4-byte colour masks (12
        ' bytes) sit before the pixels.
        If compresion = 3 AndAlso biSize = 40 Then paleta += 12
        ' Each row is padded to 4 bytes. For width 10 at 24 bits, (240+31)\32 = 8 dwords, or 32
        ' bytes per row. A top-down height of -20 still counts 20 rows, giving 640 bytes.
        If sizeImage = 0 Then sizeImage = ((ancho * bitCount + 31) \ 32) * 4 * Math.Abs(alto)
        If sLength = 0 Then sLength = biSize + paleta + sizeImage
        ' The upper bound makes the array 14 + sLength bytes: the BMP file header followed by the
        ' copied DIB.
        Dim bmp(14 + sLength - 1) As Byte
        bmp(0) = AscW("B"c)
        bmp(1) = AscW("M"c)
        ' bfSize at offset 2 is the total length, bytes 6–9 stay zero, and bfOffBits at offset 10
        ' points at the pixels. For an 8-bit DIB with a 40-byte header, that is 14+40+1024 = 1078.
        BitConverter.GetBytes(bmp.Length).CopyTo(bmp, 2)
        BitConverter.GetBytes(14 + biSize + paleta).CopyTo(bmp, 10)
        Marshal.Copy(hdib, bmp, 14, sLength)
        ' Loading through Load(Byte()) replaces the whole list with a single entry.
        Load(bmp)
    End Sub

    Public Overloads Sub Load(ByVal imgbyData As Uri) Implements IEvneniaImgManager.Load
        Using wc As New Net.WebClient
            Load(wc.DownloadData(imgbyData))
        End Using
        ' The single entry's name becomes the URL, so GetNomImg and GetFilesImg report the URL.
        _lista(0).PathImg = imgbyData.ToString()
    End Sub

    ''' <summary>Lee las imágenes anotadas (o solo numImg), avisando con IndexIncrease tras cada una.</summary>
    Public Overloads Sub LoadThread(Optional ByVal numImg As Integer = -1) Implements IEvneniaImgManager.LoadThread
        ' A negative numImg loads every entry; otherwise only that index. PararCarga is checked
        ' between images, not during one. IndexIncrease is raised on the thread running this loop,
        ' after indexImg is set.
        Dim desde As Integer = If(numImg < 0, 0, numImg)
        Dim hasta As Integer = If(numImg < 0, GetCount() - 1, numImg)
        For i As Integer = desde To hasta
            If PararCarga Then Exit Sub
            Preparar(i)
            indexImg = i
            RaiseEvent IndexIncrease()
        Next
    End Sub

    ''' <summary>
    ''' Prepares one image without setting indexImg or raising IndexIncrease.
    ''' </summary>
    Public Overloads Sub LoadThreading(ByVal numImg As Integer) Implements IEvneniaImgManager.LoadThreading
        Preparar(numImg)
    End Sub

#End Region

#Region "Consulta"

    Public Function GetThColPath() As ArrayList Implements IEvneniaImgManager.GetThColPath
        Return _thPaths
    End Function

    ''' <summary>
    ''' Miniaturas de todas las imágenes (una por página en los TIFF de varias). Sus claves, que da
    ''' GetThColPath, son GlobPath-imagen-página.
    ''' </summary>
    Public Function GetThCol(ByVal GlobPath As String) As ArrayList Implements IEvneniaImgManager.GetThCol
        ' Empty entries produce neither a thumbnail nor a key, so list positions need not match
        ' image numbers; the keys carry them. ThWidth and ThHeight are copied into each entry so
        ' its own thumbnails use the current size.
        Dim col As New ArrayList
        _thPaths = New ArrayList
        For i As Integer = 0 To GetCount() - 1
            Dim v As EvneniaImgVersionList_Net20 = Preparar(i)
            If v.GetVerCount() = 0 Then Continue For
            v.ThWidth = ThWidth
            v.ThHeight = ThHeight
            ' With BuscarMultiTiff off, each image gives one thumbnail. Keys look like "c-3-1" for
            ' GlobPath "c", image 3, page 1.
            Dim paginas As Integer = If(BuscarMultiTiff, v.GetNumImg(), 1)
            For p As Integer = 0 To paginas - 1
                ' Multi-page images use one thumbnail per stored page. Other images use the
                ' current version, so edits show.
                col.Add(If(paginas > 1, v.GetThunmbnail(p), Miniatura(v.GetImgActual(), ThWidth, ThHeight)))
                _thPaths.Add(GlobPath & "-" & i & "-" & p)
            Next
        Next
        Return col
    End Function

    ''' <summary>
    ''' iActual is updated even when the image is empty. Each call decodes a new Bitmap.
    ''' </summary>
    Public Function GetImg(ByVal iNumImage As Integer) As Image Implements IEvneniaImgManager.GetImg
        Dim v As EvneniaImgVersionList_Net20 = Preparar(iNumImage)
        iActual = iNumImage
        If v.GetVerCount() = 0 Then Return Nothing
        Return v.GetImg(v.iActual)
    End Function

    Public Function GetImgByteArray(ByVal iNumImage As Integer) As Byte() Implements IEvneniaImgManager.GetImgByteArray
        Return Preparar(iNumImage).GetImgActual()
    End Function

    ''' <summary>
    ''' This getter, like GetTifActual, GetAction, GetIdVersion and GetVersion, reads the entry
    ''' directly without triggering Preparar.
    ''' </summary>
    Public Function GetNomImg(ByVal iNumImage As Integer) As String Implements IEvneniaImgManager.GetNomImg
        Return _lista(iNumImage).GetNomImg()
    End Function

    Public Function GetTifActual(ByVal numImg As Integer) As Integer Implements IEvneniaImgManager.GetTifActual
        Return _lista(numImg).iTIFActual
    End Function

    Public Function GetVerListIsNothing() As Boolean Implements IEvneniaImgManager.GetVerListIsNothing
        Return _lista Is Nothing
    End Function

    Public Function GetNumTIF(ByVal numImg As Integer) As Integer Implements IEvneniaImgManager.GetNumTIF
        Return Preparar(numImg).GetNumTIF()
    End Function

    Public Function GetThumbnail(ByVal iNumImage As Integer, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte() Implements IEvneniaImgManager.GetThumbnail
        ' The size is taken from the arguments, not ThWidth or ThHeight, and the aspect ratio is
        ' kept. For example, 800×600 into 100×100 gives f = 0.125 and a 100×75 JPEG.
        Return Miniatura(GetImgByteArray(iNumImage), thumbWidth, thumbHeight)
    End Function

    Public Function GetCount() As Integer Implements IEvneniaImgManager.GetCount
        If _lista Is Nothing Then Return 0
        Return _lista.Count
    End Function

    Public Function GetVerCount(ByVal numImg As Integer) As Integer Implements IEvneniaImgManager.GetVerCount
        Return Preparar(numImg).GetVerCount()
    End Function

    Public Function GetFilesImg() As String() Implements IEvneniaImgManager.GetFilesImg
        If _lista Is Nothing Then Return New String() {}
        Return _lista.Select(Function(v) v.PathImg).ToArray()
    End Function

    Public Function IsMultitif(ByVal numImg As Integer) As Boolean Implements IEvneniaImgManager.IsMultitif
        ' True only when at least two pages were stored, which Registrar does only if
        ' BuscarMultiTiff was on at registration.
        Return BuscarMultiTiff AndAlso Preparar(numImg).GetNumTIF() > 1
    End Function

    Public Function GetAction(ByVal iNumImage As Integer, ByVal colVer As Integer) As String Implements IEvneniaImgManager.GetAction
        Return _lista(iNumImage).GetAction(colVer)
    End Function

    Public Function GetIdVersion(ByVal numImg As Integer) As Integer Implements IEvneniaImgManager.GetIdVersion
        Return _lista(numImg).iActual
    End Function

#End Region

#Region "Versiones y páginas"

    ''' <summary>
    ''' Only stores the Image; no entry changes.
    ''' </summary>
    Public Overloads Sub SetImg(ByVal imImage As Image) Implements IEvneniaImgManager.SetImg
        Img = imImage
    End Sub

    ''' <summary>bAntPost True: la versión anterior (deshacer); False: la siguiente (rehacer). Nothing si no la hay.</summary>
    Public Function GetVersion(ByVal numImg As Integer, ByVal bAntPost As Boolean) As Image Implements IEvneniaImgManager.GetVersion
        ' Steps one version from the current one; for example, iActual 2 with bAntPost True asks
        ' for version 1.
        Dim v As EvneniaImgVersionList_Net20 = _lista(numImg)
        Return GetVersion(numImg, v.iActual + If(bAntPost, -1, 1))
    End Function

    Public Function GetVersion(ByVal numImg As Integer, ByVal iNumVer As Integer) As Image Implements IEvneniaImgManager.GetVersion
        Dim v As EvneniaImgVersionList_Net20 = _lista(numImg)
        ' An out-of-range request returns Nothing and leaves iActual unchanged.
        If iNumVer < 0 OrElse iNumVer >= v.GetVerCount() Then Return Nothing
        ' Moving iActual makes GetImg and GetImgByteArray return this version. A following
        ' AddImgVersion then drops every version after it.
        v.iActual = iNumVer
        Return v.GetImg(iNumVer)
    End Function

    ''' <summary>
    ''' Entre versiones (NavigateOrTIF) o páginas: con bAntPost, si hay una anterior; sin él, si ya
    ''' se está en la última.
    ''' </summary>
    Public Function GetPreviousNext(ByVal numImg As Integer, ByVal bAntPost As Boolean, ByVal NavigateOrTIF As Boolean) As Boolean Implements IEvneniaImgManager.GetPreviousNext
        Dim v As EvneniaImgVersionList_Net20 = _lista(numImg)
        ' NavigateOrTIF True uses versions; False uses pages. With 3 versions and iActual 2,
        ' bAntPost False returns True. An image with no pages gives 0 >= -1, which is also True.
        Dim actual As Integer = If(NavigateOrTIF, v.iActual, v.iTIFActual)
        Dim total As Integer = If(NavigateOrTIF, v.GetVerCount(), v.GetNumTIF())
        If bAntPost Then Return actual > 0
        Return actual >= total - 1
    End Function

    Public Function GetTIF(ByVal numImg As Integer, ByVal iTiff As Integer) As Image Implements IEvneniaImgManager.GetTIF
        ' GetTIF also sets the entry's iTIFActual to iTiff.
        Return BytesAImg(Preparar(numImg).GetTIF(iTiff))
    End Function

    Public Overloads Sub AddImgVersion(ByVal sImgAction As String, ByVal index As Integer, ByVal imImage As Image) Implements IEvneniaImgManager.AddImgVersion
        ' The edit is stored as PNG right after the current version, and any later versions are
        ' discarded.
        _lista(index).AddImgVersion(sImgAction, ImgABytes(imImage))
    End Sub

    ''' <summary>Deja solo las versiones anteriores a colVer.</summary>
    Public Overloads Sub RemoveVersion(ByVal iNumImage As Integer, ByVal colVer As Integer) Implements IEvneniaImgManager.RemoveVersion
        ' The entry raises colVer to at least 1, so the original is kept, and clamps iActual to
        ' the last remaining version.
        _lista(iNumImage).RemoveImgVersion(colVer)
    End Sub

    Public Overloads Sub RemoveImg(ByVal iNumImage As Integer) Implements IEvneniaImgManager.RemoveImg
        ' Later images shift down by one, so keys from an earlier GetThCol no longer match.
        _lista.RemoveAt(iNumImage)
    End Sub

    Public Overloads Sub RemoveImgSelected(ByVal iNumImage As Integer) Implements IEvneniaImgManager.RemoveImgSelected
        RemoveImg(iNumImage)
    End Sub

    ''' <summary>
    ''' Lleva la imagen Origen delante de la que estaba en Desti: con 0..5, 2 sobre 5 da 0,1,3,4,2,5
    ''' y 5 sobre 2 da 0,1,5,2,3,4.
    ''' </summary>
    Public Overloads Sub ReordenaImg(ByVal Origen As Integer, ByVal Desti As Integer) Implements IEvneniaImgManager.ReordenaImg
        Dim v As EvneniaImgVersionList_Net20 = _lista(Origen)
        _lista.RemoveAt(Origen)
        ' Subtracting 1 makes up for the shift caused by the removal. Desti equal to the count
        ' moves the image to the end, and Desti equal to Origen or Origen+1 leaves the order
        ' unchanged.
        _lista.Insert(If(Origen < Desti, Desti - 1, Desti), v)
    End Sub

    ''' <summary>La imagen index pasa a ser Img, como nueva original.</summary>
    Public Overloads Sub SubstituirImg(ByVal Img As Byte(), ByVal index As Integer) Implements IEvneniaImgManager.SubstituirImg
        ' Goes through Registrar, so the resolution check and page split run again and the entry's
        ' history and current indices are reset.
        Registrar(_lista(index), Img)
    End Sub

#End Region

End Class
