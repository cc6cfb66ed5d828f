''' <summary>
''' Una imagen del visor: sus versiones (la 0 es la original; las demás, los cambios con el nombre
''' de su acción, para deshacer y rehacer) y, si es un TIFF de varias páginas, sus páginas.
''' </summary>
Public Class EvneniaImgVersionList_Net20
    Implements IEvneniaImgVersionList

    Private _versiones As New List(Of Byte())
    Private _acciones As New List(Of String)
    Private _tifs As New List(Of Byte())

    Public Property ThWidth As Integer = 100 Implements IEvneniaImgVersionList.ThWidth
    Public Property ThHeight As Integer = 100 Implements IEvneniaImgVersionList.ThHeight
    Public Property CheckResolution As Boolean Implements IEvneniaImgVersionList.CheckResolution
    Public Property NeedTh As Boolean Implements IEvneniaImgVersionList.NeedTh
    Public Property PathImg As String = String.Empty Implements IEvneniaImgVersionList.PathImg
    ''' <summary>0: sin límite de versiones.</summary>
    Public Property iMaxVersions As Integer Implements IEvneniaImgVersionList.iMaxVersions
    Public Property iMaxTIFVersions As Integer Implements IEvneniaImgVersionList.iMaxTIFVersions
    Public Property iActual As Integer Implements IEvneniaImgVersionList.iActual
    Public Property iTIFActual As Integer Implements IEvneniaImgVersionList.iTIFActual

    ''' <summary>Imágenes que guarda: sus páginas si es un TIFF de varias, si no 1 (0 si está vacía).</summary>
    Public Function GetNumImg() As Integer Implements IEvneniaImgVersionList.GetNumImg
        If _tifs.Count > 0 Then Return _tifs.Count
        Return Math.Min(1, _versiones.Count)
    End Function

    Public Function GetNomImg() As String Implements IEvneniaImgVersionList.GetNomImg
        Return PathImg
    End Function

    Public Function GetNumTIF() As Integer Implements IEvneniaImgVersionList.GetNumTIF
        Return _tifs.Count
    End Function

    Public Function GetVersion(ByVal iNumVersion As Integer) As Byte() Implements IEvneniaImgVersionList.GetVersion
        Return _versiones(iNumVersion)
    End Function

    ''' <summary>Deja la imagen con una sola versión, la original.</summary>
    Public Sub AddImg(ByVal img As Byte()) Implements IEvneniaImgVersionList.AddImg
        RemoveImg()
        _versiones.Add(img)
        _acciones.Add("Original")
    End Sub

    Public Sub AddColTIF(ByVal img As Byte()) Implements IEvneniaImgVersionList.AddColTIF
        _tifs.Add(img)
    End Sub

    ''' <summary>
    ''' La nueva versión va detrás de la actual (las que se habían deshecho se pierden) y pasa a ser
    ''' la actual. Con iMaxVersions se descarta la más antigua después de la original.
    ''' </summary>
    Public Sub AddImgVersion(ByVal sImgAction As String, ByVal img As Byte()) Implements IEvneniaImgVersionList.AddImgVersion
        RemoveImgVersion(iActual + 1)
        _versiones.Add(img)
        _acciones.Add(sImgAction)
        If iMaxVersions > 0 AndAlso _versiones.Count > iMaxVersions Then
            _versiones.RemoveAt(1)
            _acciones.RemoveAt(1)
        End If
        iActual = _versiones.Count - 1
    End Sub

    Public Function GetImgActual() As Byte() Implements IEvneniaImgVersionList.GetImgActual
        If _versiones.Count = 0 Then Return Nothing
        Return _versiones(iActual)
    End Function

    Public Function GetVerCount() As Integer Implements IEvneniaImgVersionList.GetVerCount
        Return _versiones.Count
    End Function

    ''' <summary>Miniatura JPEG de la página index (TIFF de varias páginas) o de la versión actual.</summary>
    Public Function GetThunmbnail(ByVal index As Integer) As Byte() Implements IEvneniaImgVersionList.GetThunmbnail
        If _tifs.Count > 0 Then Return Miniatura(_tifs(index), ThWidth, ThHeight)
        Return Miniatura(GetImgActual(), ThWidth, ThHeight)
    End Function

    Public Function GetThcol() As ArrayList Implements IEvneniaImgVersionList.GetThcol
        Dim col As New ArrayList
        For i As Integer = 0 To GetNumImg() - 1
            col.Add(GetThunmbnail(i))
        Next
        Return col
    End Function

    Public Function GetImg(ByVal index As Integer) As Image Implements IEvneniaImgVersionList.GetImg
        Return BytesAImg(_versiones(index))
    End Function

    Public Function GetTIF(ByVal index As Integer) As Byte() Implements IEvneniaImgVersionList.GetTIF
        iTIFActual = index
        Return _tifs(index)
    End Function

    Public Function GetAction(ByVal index As Integer) As String Implements IEvneniaImgVersionList.GetAction
        Return _acciones(index)
    End Function

    ''' <summary>Quita las versiones desde index hasta la última; la original se queda.</summary>
    Public Sub RemoveImgVersion(ByVal index As Integer) Implements IEvneniaImgVersionList.RemoveImgVersion
        index = Math.Max(1, index)
        If index < _versiones.Count Then
            _versiones.RemoveRange(index, _versiones.Count - index)
            _acciones.RemoveRange(index, _acciones.Count - index)
        End If
        iActual = Math.Max(0, Math.Min(iActual, _versiones.Count - 1))
    End Sub

    Public Sub RemoveImg() Implements IEvneniaImgVersionList.RemoveImg
        _versiones.Clear()
        _acciones.Clear()
        _tifs.Clear()
        iActual = 0
        iTIFActual = 0
    End Sub

    Public Sub SubstituirImg(ByVal Img As Byte()) Implements IEvneniaImgVersionList.SubstituirImg
        AddImg(Img)
    End Sub

End Class
