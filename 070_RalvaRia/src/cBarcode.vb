' Turns a string into a Code 128 barcode and returns it as Base64 text of a BMP image. The private
' generator builds the barcode with iTextSharp, renders it through SkiaSharp as PNG, and loads
' that into a System.Drawing image, which the public method re-encodes as BMP.
Imports System.Drawing
Imports iTextSharp
Imports iTextSharp.text.pdf
Public Class cBarCode
    Public Sub New()

    End Sub
    Public Function DameImagenCode128(cadcontenido As String) As String
        Try
            Using cd As Image = GeneraImageCode128(cadcontenido)
            Dim img As Byte() = Nothing
            Using ms As New IO.MemoryStream()
                cd.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                img = ms.ToArray()
            End Using
            Return Convert.ToBase64String(img)
            End Using
        Catch ex As Exception
            ' Any exception during generation or encoding yields an empty string, so callers must
            ' test for it.
            Return String.Empty
        End Try

    End Function

    Private Function GeneraImageCode128(ByVal Valor As String) As Image
        Dim barcode As New Barcode128()
        barcode.CodeType = Barcode.CODE128
        barcode.ChecksumText = True
        barcode.GenerateChecksum = True
        barcode.StartStopText = False
        barcode.Code = Valor
        barcode.BarHeight = 36

        Dim imgBarCode As System.Drawing.Image
        ' Renders black bars on white, encodes them as PNG, and loads those bytes as an image that
        ' the caller disposes.
        imgBarCode = Image.FromStream(New IO.MemoryStream(barcode.CreateDrawingImage(Color.Black, Color.White).Encode(SkiaSharp.SKEncodedImageFormat.Png, 100).ToArray()))
        Return imgBarCode
    End Function
End Class
