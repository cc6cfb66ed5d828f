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

End Class
