Imports System.IO
Imports System.Text.RegularExpressions
Imports iTextSharp.text.pdf
Imports Xunit

Partial Public Class ClienteBatchTests

    ' La imagen de cada página (a w x h puntos de la matriz "w 0 0 h x y cm" con que se dibuja) y el tamaño de la página.
    Private Shared Function Paginas(ByVal fichero As String) As List(Of Double())
        Dim pdf As New PdfReader(fichero)
        Dim lista As New List(Of Double())
        For i = 1 To pdf.NumberOfPages
            Dim m = Regex.Match(Text.Encoding.ASCII.GetString(pdf.GetPageContent(i)), "([\d.]+) 0 0 ([\d.]+) [\d.]+ [\d.]+ cm\s*/\S+ Do")
            lista.Add({Math.Round(pdf.GetPageSize(i).Width), Math.Round(pdf.GetPageSize(i).Height),
                       If(m.Success, Math.Round(Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)), 0),
                       If(m.Success, Math.Round(Double.Parse(m.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)), 0)})
        Next
        Return lista
    End Function

    ' /GENERARPDF pone cada página del cuestionario (300 ppp) entera en una página A4, y el GrafoTR.pdf de /GENERARGRAFOTR
    ' termina con la página TR (PG61) en A4.
    <Fact>
    Public Sub PaginasDelCuestionarioEnA4()
        Dim dir = "/DIRTRABAJO:" & _carpeta, err = "/ERRORES:" & _errores
        Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:DEP1", dir, "/DATOSENTRADA:" & Zip("DEP1", "Empresa de prueba"), err))
        Dim pdf = Path.Combine(_carpeta, "DEP1.pdf")
        Assert.Equal(0, Ejecuta("/GENERARPDF", "/NOMBRE:DEP1", dir, "/RUTAFICHEROPDF:" & pdf, err))
        Assert.All(Paginas(pdf), Sub(p) Assert.Equal({595.0, 842.0, 595.0, 842.0}, p))

        Assert.Equal(0, Ejecuta("/GENERARGRAFOTR", "/NOMBRE:DEP1", dir, err))
        Assert.Equal({595.0, 842.0, 595.0, 842.0}, Paginas(Path.Combine(_carpeta, "DEP1", "GrafoTR.pdf")).Last())
    End Sub

End Class
