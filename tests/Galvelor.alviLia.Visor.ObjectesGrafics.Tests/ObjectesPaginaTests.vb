Imports System.Drawing
Imports Galvelor.alviLia.Visor.ES
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.ObjectesGrafics
Imports Xunit

Public Class ObjectesPaginaTests

    <Fact>
    Public Sub PintaLaPaginaAmbElsValorsIMarcaElsCampsBuits()
        Dim app As New Aplicacion()
        Dim memoria As New alviLiaMemoria(app)
        app.Create(Nothing, New NewEventArgs(FormulariProva.NouFormul()))
        Dim pagina As Pagina = app.ActivePagina

        ' Com la superfície del visor: píxels de la pàgina a la seva resolució (150 ppp)
        Dim objectes As New ObjectesPagina(app)
        Assert.True(objectes.GenerarObjectesGrafics(pagina, True, False))
        Assert.Equal(3, objectes.LlistaObjectes.Count) ' fons + C1 + C2
        Using bmp As New Bitmap(1240, 1754), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Gray)
            objectes.DrawGrid(g)
            objectes.LlistaObjectes.PintaObjectes(g)

            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(1200, 1700).ToArgb())
            Assert.True(TeTinta(bmp, New Rectangle(100, 100, 400, 40)))        ' C1 = "1,5..."
            Assert.False(TeTinta(bmp, New Rectangle(100, 200, 400, 40)))       ' C2 buit
            Assert.Equal(Color.AliceBlue.ToArgb(), bmp.GetPixel(300, 220).ToArgb())
        End Using

        ' El clic es resol en coordenades de document
        Dim c2 As CampGrafic = objectes.LlistaObjectes(2)
        Assert.True(c2.HitTest(New Point(150, 210)))
        Assert.False(c2.HitTest(New Point(150, 150)))
    End Sub

    ' Un camp en Arial, on no hi ha Arial, es pinta amb una lletra de text: cada "l" del valor és un sol traç vertical
    ' (sense serifes ni cap símbol), més estret que una quarta part de la seva alçada.
    <Fact>
    Public Sub ElValorEsPintaAmbLletraDeText()
        Dim f = FormulariProva.NouFormul()
        f.GetFormulValor(0).GetCamp("C2").ValStr = "l l l"
        Dim app As New Aplicacion()
        Dim memoria As New alviLiaMemoria(app)
        app.Create(Nothing, New NewEventArgs(f))
        Dim objectes As New ObjectesPagina(app)
        objectes.GenerarObjectesGrafics(app.ActivePagina, True, False)
        Using bmp As New Bitmap(1240, 1754), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            objectes.LlistaObjectes.PintaObjectes(g)
            Dim camp As New Rectangle(100, 200, 400, 40)
            Dim columnes = Enumerable.Range(camp.Left, camp.Width).Where(Function(x) TeTinta(bmp, New Rectangle(x, camp.Top, 1, camp.Height))).ToList()
            Dim files = Enumerable.Range(camp.Top, camp.Height).Where(Function(y) TeTinta(bmp, New Rectangle(camp.Left, y, camp.Width, 1))).ToList()
            ' Trams de columnes seguides amb tinta: un per lletra
            Dim trams = columnes.Where(Function(x) Not columnes.Contains(x - 1)).Select(Function(x) Enumerable.Range(x, camp.Right - x).TakeWhile(Function(c) columnes.Contains(c)).Count()).ToList()
            Assert.Equal(3, trams.Count)
            Assert.All(trams, Sub(amplada) Assert.InRange(amplada, 1, files.Count / 4))
        End Using
    End Sub

End Class
