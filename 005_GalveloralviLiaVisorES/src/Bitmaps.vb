''' <summary>
''' Pairs a bitmap with a name string, both assigned by the constructor and left publicly writable.
''' </summary>
Friend Class Bitmaps
    Public bmp As Drawing.Bitmap
    Public nom As String
    Public Sub New(ByVal bmpp As Drawing.Bitmap, ByVal nomp As String)
        bmp = bmpp
        nom = nomp
    End Sub
End Class
