Partial Public Class SytaRioLee

    ''' <summary>
    ''' Writes every image of page numeroPagina (1-based) of sourcePdf into outputPath, named
    ''' "page_n.ext", e.g. "2_1.jpg" for the first image of page 2.
    ''' </summary>
    Public Shared Sub ExtractImagesFromPDF(ByVal sourcePdf As String, ByVal outputPath As String, ByVal numeroPagina As Integer)
        Dim n As Integer = 0
        For Each imagen As Estructuras.ImagenLeida In ObtenerImagenes(sourcePdf, numeroPagina)
            n += 1
            Dim nombre As String = numeroPagina & "_" & n & "." & imagen.Extension.ToString.ToLowerInvariant
            System.IO.File.WriteAllBytes(System.IO.Path.Combine(outputPath, nombre), imagen.Imagen)
        Next
    End Sub

End Class
