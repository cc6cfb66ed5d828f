''' <summary>
''' Holds image data as byte arrays, with versions read by Int32 index and a separate TIF collection
''' filled through AddColTIF. IEvneniaImgManager keeps an array of these in its
''' EvneniaImgVersionList property and repeats the thumbnail size and flag properties declared here.
''' </summary>
Public Interface IEvneniaImgVersionList
    Property ThWidth() As Integer

    Property ThHeight() As Integer

    Property CheckResolution() As Boolean

    Property NeedTh() As Boolean

    Property PathImg() As String

    Property iMaxVersions() As Int32

    Property iMaxTIFVersions() As Int32

    Property iActual() As Integer

    Property iTIFActual() As Integer

    Function GetNumImg() As Integer

    Function GetNomImg() As String

    Function GetNumTIF() As Integer

    Function GetVersion(ByVal iNumVersion As Int32) As Byte()

    Sub AddImg(ByVal img As Byte())

    Sub AddColTIF(ByVal img As Byte())

    'accion(resize, rotate, crop) se usara en boton Undo(Atraz)
    Sub AddImgVersion(ByVal sImgAction As String, ByVal img As Byte())

    Function GetImgActual() As Byte()

    Function GetVerCount() As Integer

    Function GetThunmbnail(ByVal index As Integer) As Byte()

    Function GetThcol() As ArrayList

    ''' <summary>
    ''' The only member here that returns a System.Drawing.Image; the other getters return bytes,
    ''' strings, integers or an ArrayList.
    ''' </summary>
    Function GetImg(ByVal index As Integer) As System.Drawing.Image

    Function GetTIF(ByVal index As Integer) As Byte()

    Function GetAction(ByVal index As Integer) As String

    Sub RemoveImgVersion(ByVal index As Integer)

    Sub RemoveImg()

    Sub SubstituirImg(ByVal Img As Byte())

End Interface
