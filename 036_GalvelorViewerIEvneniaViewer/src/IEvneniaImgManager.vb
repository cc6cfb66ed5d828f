''' <summary>
''' Declares the image collection contract that IEvneniaImgHelper.GetEvneniaImgManager returns. Load
''' overloads bring images in from a path, a path with a filter, path arrays, byte arrays, a Uri, a
''' pointer or a ten-argument remote source, and the Get members read them back by integer image
''' number. EvneniaImgVersionList holds an array of IEvneniaImgVersionList, and AddImgVersion,
''' GetVersion, GetAction and RemoveVersion address it by image number plus version number.
''' </summary>
Public Interface IEvneniaImgManager

    Event IndexIncrease()

    Property indexImg() As Int32


    Property ThWidth() As Integer
    Property ThHeight() As Integer

    Property CheckResolution() As Boolean
    Property BuscarMultiTiff() As Boolean
    Property PararCarga() As Boolean
    Property NeedTh() As Boolean

    Function GetThColPath() As ArrayList

    Property Img() As System.Drawing.Image
    ''' <summary>
    ''' An array, whereas IEvneniaImgHelper.GetEvneniaImgVersionList returns a single
    ''' IEvneniaImgVersionList.
    ''' </summary>
    Property EvneniaImgVersionList() As IEvneniaImgVersionList()
    Property iActual() As Integer


    Function GetImg(ByVal iNumImage As Integer) As System.Drawing.Image
    Function GetImgByteArray(ByVal iNumImage As Integer) As Byte()

    Function GetNomImg(ByVal iNumImage As Integer) As String

    Function GetTifActual(ByVal numImg As Integer) As Integer
    Function GetVerListIsNothing() As Boolean
    Function GetNumTIF(ByVal numImg As Integer) As Integer

    Function GetThCol(ByVal GlobPath As String) As ArrayList
    Function GetThumbnail(ByVal iNumImage As Integer, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()
    Function GetCount() As Integer
    Function GetVerCount(ByVal numImg As Integer) As Integer
    Function GetFilesImg() As String()


    Overloads Sub SetImg(ByVal imImage As System.Drawing.Image)
    ''' <summary>
    ''' The two overloads differ only in the second parameter's type: a Boolean argument selects
    ''' this one and an Integer the next, so passing True rather than 1 changes which one runs.
    ''' </summary>
    Function GetVersion(ByVal numImg As Integer, ByVal bAntPost As Boolean) As System.Drawing.Image
    Function GetVersion(ByVal numImg As Integer, ByVal iNumVer As Integer) As System.Drawing.Image

    Function GetPreviousNext(ByVal numImg As Integer, ByVal bAntPost As Boolean, ByVal NavigateOrTIF As Boolean) As Boolean

    Function GetTIF(ByVal numImg As Integer, ByVal iTiff As Integer) As System.Drawing.Image

    Overloads Sub Load(ByVal sPath As String)

    Overloads Sub Load(ByVal ArrString As String())

    Overloads Sub Load(ByVal sPath As String, ByVal sFilter As String)

    Overloads Sub Load(ByVal imgbyData As Byte())

    ''' <summary>
    ''' Jagged Byte()(), so it does not collide with the single Byte() overload above.
    ''' </summary>
    Overloads Sub Load(ByVal ByteArray As Byte()())

    ''' <summary>
    ''' The only overload taking Object, so with an Integer second argument any value compiles and
    ''' type checks fall to the implementation.
    ''' </summary>
    Overloads Sub Load(ByVal NewImg As Object, ByVal IndexImg As Integer)

    Overloads Sub Load(ByVal ColImgCount As Integer)

    ''' <summary>
    ''' Seven of the ten parameters are strings, so swapped arguments still compile; only their
    ''' positions tell them apart.
    ''' </summary>
    Overloads Sub Load(ByVal sUriURL As String, _
        ByVal sNombreFicheroOrigen As String, _
        ByVal sUtilizoProxy As Boolean, _
        ByVal Servidor As String, _
        ByVal sPuerto As Integer, _
        ByVal sTipoProxy As String, _
        ByVal sUsuario As String, _
        ByVal sPwd As String, _
        ByVal sCarpetaDestino As String, _
        ByVal bBorrarDescarga As Boolean)

    ''' <summary>
    ''' ByRef lets the implementation overwrite the caller's IntPtr; sLength is 0 when omitted.
    ''' </summary>
    Overloads Sub Load(ByRef hdib As IntPtr, Optional ByVal sLength As Integer = 0)

    Overloads Sub Load(ByVal imgbyData As System.Uri)

    ''' <summary>
    ''' Omitting numImg passes -1.
    ''' </summary>
    Overloads Sub LoadThread(Optional ByVal numImg As Integer = -1)

    Overloads Sub LoadThreading(ByVal numImg As Integer)

    Overloads Sub AddImgVersion(ByVal sImgAction As String, ByVal index As Integer, ByVal imImage As Drawing.Image)

    Function IsMultitif(ByVal numImg As Integer) As Boolean

    Function GetAction(ByVal iNumImage As Integer, ByVal colVer As Integer) As String

    Function GetIdVersion(ByVal numImg As Integer) As Integer

    Overloads Sub RemoveVersion(ByVal iNumImage As Integer, ByVal colVer As Integer)

    Overloads Sub RemoveImg(ByVal iNumImage As Integer)

    Overloads Sub RemoveImgSelected(ByVal iNumImage As Integer)

    Overloads Sub ReordenaImg(ByVal Origen As Integer, ByVal Desti As Integer)

    ''' <summary>
    ''' Takes raw bytes plus an index, while IEvneniaImgVersionList.SubstituirImg takes the bytes
    ''' alone.
    ''' </summary>
    Overloads Sub SubstituirImg(ByVal Img As Byte(), ByVal index As Integer)

End Interface
