Imports System.Drawing
Imports System.IO
Imports Xunit

Public Class NetTramitPrintTests

    ''' <summary>Com ho fan 010, 018, 032, 043 i 054: obrir, triar l'espaiat, rasteritzar a TIFF en memòria</summary>
    <Fact>
    Public Sub RasteritzaLesPaginesATiffEnMemoria()
        Dim ntp As New Global.Galvelor.AlviLia.NetTramitPrint.NetTramitPrint
        ntp.Open(FormulariProva.NouFormul())
        ' After being set to ESTDos, the property reports Grande.
        ntp.EspacioSeparacionTexto = Global.Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.ESTDos
        Assert.Equal(Global.Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.Grande, ntp.EspacioSeparacionTexto)

        ' Pages are rasterized at 300 and returned in memory, each with a name, an index and TIFF
        ' bytes.
        Dim pagines = ntp.ExportarCuestionarioMemTiffAmpliado(False, 300)
        Assert.Equal(2, pagines.Count)
        Assert.Equal("PG2", pagines(1).nombre)
        ' The second page's index is 2, so indices here start at 1.
        Assert.Equal(2, pagines(1).indice)
        Using bmp As New Bitmap(New MemoryStream(pagines(0).contenido))
            Assert.Equal(New Size(2480, 3508), bmp.Size)
            Assert.True(TeTinta(bmp, New Rectangle(200, 200, 800, 80)))       ' C1
            Assert.False(TeTinta(bmp, New Rectangle(200, 400, 800, 80)))      ' C2 buit
        End Using

        ' Cap pàgina marcada per al marge inferior: 010 torna a demanar-les sense pàgines especials
        Assert.Empty(ntp.ExportarCuestionarioMemTiffAmpliado(False, 300, Global.Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.ePrintPaginasEspeciales.MARGINAL_INFERIOR))
        Assert.Equal(2, ntp.ExportarCuestionarioMemTiffAmpliado(False, 300, Global.Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.ePrintPaginasEspeciales.SIN_PAGINAS_ESPECIALES).Count)
        ntp.Close()
    End Sub

End Class
