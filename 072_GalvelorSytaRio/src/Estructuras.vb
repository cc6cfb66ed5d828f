Namespace Estructuras

    ''' <summary>
    ''' Filtre de compressió d'una imatge llegida d'un PDF: DCTDecode, FlateDecode o CCITTFaxDecode.
    ''' </summary>
    Public Class TipoCompresioImatge
        Public Enum eTipusCompressioImatge
            JPEG = 0
            FLATE = 1
            TIF = 2
        End Enum
    End Class

    ''' <summary>
    ''' Extensió del fitxer que correspon als bytes d'una ImagenLeida.
    ''' </summary>
    Public Class TipoExtensionImagen
        Public Enum eTipoExtension
            JPG = 0
            TIF = 1
        End Enum
    End Class

    ''' <summary>
    ''' Un fitxer adjunt d'un PDF: el contingut, el nom del fitxer i la clau amb què el PDF el desa.
    ''' </summary>
    Public Class FicheroAdjunto
        Public Property Adjunto As Byte()
        Public Property NombreAdjunto As String
        Public Property DescripcionAdjunto As String
    End Class

    ''' <summary>
    ''' Una imatge extreta d'un PDF, amb la capçalera TIFF ja posada quan és CCITT.
    ''' </summary>
    Public Class ImagenLeida
        Public Property Imagen As Byte()
        Public Property Extension As TipoExtensionImagen.eTipoExtension
    End Class

    ''' <summary>
    ''' Mida (en punts) i etiqueta d'una pàgina d'un PDF.
    ''' </summary>
    Public Class Pagina
        Public Property TamanoPagina As iTextSharp.text.Rectangle
        Public Property Etiqueta As String
    End Class

End Namespace
