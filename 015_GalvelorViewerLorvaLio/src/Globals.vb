' Holds the state shared by every thumbnail panel and viewer: the loaded image paths, the key of
' the selected image, the column count, the selection colours and several flags. Setting
' Numcolumnas changes nothing on screen until GetThColumns raises NumColchanged, which panels
' handle with EstablirNumeroColumnes. The file also converts images to and from JPEG bytes and
' maps a ".tif" path to its ".th.jpg" thumbnail file and back, which CreaThumbnail uses to write
' thumbnails beside their source.
Imports System.IO
Imports Galvelor.Viewer.LorvaLio.evneniaThumbnail
Imports System.Drawing.Imaging


Public Class Globals
    ''' <summary>
    ''' CarregarImatges appends each load's paths to this list, so it grows across loads rather than
    ''' being replaced.
    ''' </summary>
    Private Shared _pathImatges As ArrayList
    Private Shared _indexImgSelected As String
    Public Shared MaAxImgindex As Integer
    Public Shared _DragDropTH As Boolean
    Public Shared pathOrigen As String
    Public Delegate Sub NumColchangedEventHandler()
    Public Shared Event NumColchanged As NumColchangedEventHandler
    ''' <summary>
    ''' A new panel starts with one column until another count is set and GetThColumns is called.
    ''' </summary>
    Private Shared _numColumnas As Integer = 1
    Private Shared _colorIsSelected As Color = Color.DarkBlue
    Private Shared _colorIsFocused As Color = Color.DarkBlue
    Private Shared _colorNotFocused As Color = Color.Transparent
    Public Shared raiseEventimgchanged As Boolean = False
    Public Shared bPuedoEliminar As Boolean = False
    Private Shared _ImgCount As Integer = 0

    Public Shared Property ImgCount() As Integer
        Get
            Return _ImgCount
        End Get
        Set(ByVal value As Integer)
            _ImgCount = value
        End Set
    End Property

    Public Shared Property IndexImgSelected() As String
        Get
            Return _indexImgSelected
        End Get
        Set(ByVal value As String)
            _indexImgSelected = value
        End Set
    End Property

    Public Shared Property PathImatges() As ArrayList
        Get
            Return _pathImatges
        End Get
        Set(ByVal value As ArrayList)
            _pathImatges = value
        End Set
    End Property
    Public Shared Property Numcolumnas() As Integer
        Get
            Return _numColumnas
        End Get
        Set(ByVal value As Integer)
            _numColumnas = value
        End Set
    End Property
    Public Shared Property ColorIsSelected() As Color
        Get
            Return _colorIsSelected
        End Get
        Set(ByVal value As Color)
            _colorIsSelected = value
        End Set
    End Property
    Public Shared Property ColorIsfocused() As Color
        Get
            Return _colorIsFocused
        End Get
        Set(ByVal value As Color)
            _colorIsFocused = value
        End Set
    End Property
    Public Shared Property ColorNotfocused() As Color
        Get
            Return _colorNotFocused
        End Get
        Set(ByVal value As Color)
            _colorNotFocused = value
        End Set
    End Property
    Public Shared Property DragDropTH() As Boolean
        Get
            Return _DragDropTH
        End Get
        Set(ByVal value As Boolean)
            _DragDropTH = value
        End Set
    End Property
    ''' <summary>
    ''' Call this after changing Numcolumnas; every panel that has added a viewer handles the event
    ''' and rebuilds its columns and rows.
    ''' </summary>
    Public Shared Sub GetThColumns()
        RaiseEvent NumColchanged()
    End Sub
    ''' <summary>
    ''' Always re-encodes as lossy JPEG, whatever the source format was. The implicit conversion to
    ''' Bitmap throws InvalidCastException at run time if byImg is not a Bitmap.
    ''' </summary>
    Public Shared Function ImageToByte(ByVal byImg As Image) As Byte()
        Dim byConvert As Byte()
        Dim msImg As New MemoryStream()
        Dim bmpImg As Bitmap = byImg
        bmpImg.Save(msImg, System.Drawing.Imaging.ImageFormat.Jpeg)
        byConvert = msImg.ToArray()
        Return byConvert
    End Function
    ''' <summary>
    ''' The MemoryStream is left open on purpose, because a GDI+ Bitmap built from a stream reads
    ''' from that stream for as long as the Bitmap lives.
    ''' </summary>
    Public Shared Function ByteToImage(ByVal byData As Byte()) As Image
        Dim img As Image
        Dim msByte As New MemoryStream(byData)
        img = New Bitmap(msByte)
        Return img
    End Function
    Public Shared Sub esliminaIMGS()
        usrPanelScroll.EliminaIMGS()
    End Sub
    ''' <summary>
    ''' The match is case-insensitive and may sit anywhere in the name, so both "A.TH.JPG" and
    ''' "a.th.jpg.bak" count as thumbnails.
    ''' </summary>
    Public Shared Function EsFileThumb(ByVal nom As String) As Boolean
        EsFileThumb = nom.ToLower.IndexOf(".th.jpg") >= 0
    End Function
    ''' <summary>
    ''' Lowercases the whole path, so "C:\Img\A.TIF" becomes "c:\img\a.th.jpg". A name without
    ''' ".tif" comes back lowercased but otherwise unchanged.
    ''' </summary>
    Public Shared Function GetFileThumb(ByVal nom As String) As String
        If Not EsFileThumb(nom) Then
            GetFileThumb = nom.ToLower.Replace(".tif", ".th.jpg")
        Else
            GetFileThumb = nom
        End If
    End Function
    ''' <summary>
    ''' This is the inverse of GetFileThumb, so "c:\img\a.th.jpg" becomes "c:\img\a.tif". The result
    ''' is lowercase.
    ''' </summary>
    Public Shared Function GetFileNoThumb(ByVal nom As String) As String
        If EsFileThumb(nom) Then
            GetFileNoThumb = nom.ToLower.Replace(".th.jpg", ".tif")
        Else
            GetFileNoThumb = nom
        End If
    End Function
    ''' <summary>
    ''' Scales each side to one twentieth, rounded by CInt; a 2000x1500 source gives a 100x75
    ''' thumbnail. The source is disposed before saving, so its file is no longer held open while
    ''' the JPEG is written under the GetFileThumb name.
    ''' </summary>
    Public Shared Sub CreaThumbnail(ByVal fitxer As String)
        Dim newth As Image
        Dim imgSource As Bitmap = New Bitmap(fitxer)
        newth = imgSource.GetThumbnailImage(CInt(imgSource.Width / 20), CInt(imgSource.Height / 20), Nothing, Nothing)

        imgSource.Dispose()
        newth.Save(GetFileThumb(fitxer), ImageFormat.Jpeg)
        newth.Dispose()
    End Sub

End Class
