''' <summary>
''' Proveedor de imagen sobre System.Drawing que carga IEvneniaImgHelper.CreateHelper
''' (ProviderAssembly.EvneniaImgViewer_Net20 con ProviderType.EvneniaImgHelper_Net20).
''' </summary>
Public Class EvneniaImgHelper_Net20
    Inherits IEvneniaImgHelper

    Public Overrides Function GetEvneniaImgViewer() As IEvneniaImgViewer
        Return New EvneniaImgViewer_Net20
    End Function

    Public Overrides Function GetEvneniaImgManager() As IEvneniaImgManager
        Return New EvneniaImgManager_Net20
    End Function

    Public Overrides Function GetEvneniaImgVersionList() As IEvneniaImgVersionList
        Return New EvneniaImgVersionList_Net20
    End Function

End Class

Public Class EvneniaImgProperty_Net20
    Implements IEvneniaImgProperty

    Public Property Width As Integer Implements IEvneniaImgProperty.Width
    Public Property Height As Integer Implements IEvneniaImgProperty.Height

End Class

''' <summary>Conversiones entre bytes e imágenes que usan todas las clases del proveedor.</summary>
Friend Module ImgUtil

    ''' <summary>
    ''' El Bitmap necesita su stream mientras vive, así que el MemoryStream no se cierra. Cada
    ''' llamada da un Bitmap nuevo, que el que lo recibe puede liberar.
    ''' </summary>
    Public Function BytesAImg(ByVal bytes As Byte()) As Image
        If bytes Is Nothing Then Return Nothing
        Return New Bitmap(New MemoryStream(bytes))
    End Function

    ''' <summary>PNG, sin pérdida, para las versiones y las páginas.</summary>
    Public Function ImgABytes(ByVal img As Image) As Byte()
        Using ms As New MemoryStream
            img.Save(ms, ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    Public Function Copia(ByVal img As Image, ByVal ancho As Integer, ByVal alto As Integer, ByVal modo As Drawing2D.InterpolationMode) As Bitmap
        Dim bmp As New Bitmap(Math.Max(1, ancho), Math.Max(1, alto))
        If img.HorizontalResolution > 0 AndAlso img.VerticalResolution > 0 Then bmp.SetResolution(img.HorizontalResolution, img.VerticalResolution)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = modo
            g.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
        End Using
        Return bmp
    End Function

    Public Function Miniatura(ByVal bytes As Byte(), ByVal ancho As Integer, ByVal alto As Integer) As Byte()
        Using img As Image = BytesAImg(bytes)
            Dim f As Double = Math.Min(ancho / img.Width, alto / img.Height)
            Using th As Bitmap = Copia(img, CInt(img.Width * f), CInt(img.Height * f), Drawing2D.InterpolationMode.HighQualityBicubic)
                Using ms As New MemoryStream
                    th.Save(ms, ImageFormat.Jpeg)
                    Return ms.ToArray()
                End Using
            End Using
        End Using
    End Function

End Module
