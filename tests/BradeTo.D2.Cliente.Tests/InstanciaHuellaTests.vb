Imports System.IO
Imports BradeTo.D2.Utiles
Imports iTextSharp.text.pdf
Imports Xunit

Public Class InstanciaHuellaTests

    ' El PDF de la instancia con la huella: sus páginas son A4 (las del cuestionario a 300 ppp) y la huella va escrita,
    ' visible, encima de la imagen de la primera.
    <Fact>
    Public Sub InstanciaA4ConLaHuellaVisible()
        Using g As New Guion()
            EnvioTests.GenerarHuella(g)
            g.Paso("FrmGeneracionEnvio", Sub(f)
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Ejecutar(60)
            Dim presentacion = Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "Presentacion")
            Dim huella = File.ReadAllText(Path.Combine(presentacion, "Huella.txt")).Trim()
            Dim pdf As New PdfReader(Directory.GetFiles(presentacion, "*.InstanciaHuella.pdf").Single())
            For i = 1 To pdf.NumberOfPages
                Assert.Equal({595.0, 842.0}, {Math.Round(pdf.GetPageSize(i).Width), Math.Round(pdf.GetPageSize(i).Height)})
            Next
            ' Lo que se pinta después de la imagen (Do) queda encima; el modo 0 es texto relleno (el 3 no se ve).
            Dim contenido = Text.Encoding.GetEncoding(1252).GetString(pdf.GetPageContent(1))
            Dim texto = contenido.IndexOf("Huella digital: " & huella)
            Assert.True(texto > contenido.IndexOf(" Do"), contenido)
            Dim bloque = contenido.Substring(0, texto)
            Assert.Contains("0 Tr", bloque.Substring(bloque.LastIndexOf("BT")))
        End Using
    End Sub

End Class
