Imports Galvelor.alviLia.Visor.ES
Imports Galvelor.alviLia.Visor.Negocio
Imports Xunit

Public Class VisorNegocioTests

    <Fact>
    Public Sub CarregaElFormulariIEditaUnCampValidant()
        Dim app As New Aplicacion()
        Dim memoria As New alviLiaMemoria(app)
        Dim formul = FormulariProva.NouFormul()
        app.Create(Nothing, New NewEventArgs(formul))

        Dim formulari As Formulari = app.ActiveFormulario
        Assert.Equal(2, formulari.Pagines.Count)
        Assert.Same(formulari.Pagines.Item(0), app.ActivePagina)
        Dim c1 As Camp = app.ActivePagina.Camps.Item(0)
        Assert.Equal("C1", c1.Codi)
        Assert.Equal("1,5", c1.Valor)
        Assert.Equal(Camp.eTipusCamp.NumericDecimal, c1.TipusCamp)

        ' Un valor vàlid arriba al FormulValor; el que no ho és es refusa sense tocar-lo
        Assert.Equal(Camp.eValidacioValor.saltaAvaluacioExpressions, c1.ModificaValorValidant("1.234,5"))
        Assert.Equal("1234.5", formul.GetFormulValor(0).GetCamp("C1").ValStr)
        Assert.Equal(Camp.eValidacioValor.OkFerCanvi, c1.ModificaValorValidant("1.234,5"))
        Assert.Equal(Camp.eValidacioValor.ErrorDecimal, c1.ModificaValorValidant("abc"))
        Assert.Equal("1234.5", formul.GetFormulValor(0).GetCamp("C1").ValStr)
        Assert.Equal(Camp.eValidacioValor.ErrorRangNoValid, c1.ModificaValorValidant("20.000"))
        Assert.True(c1.CampErrorRangValor())

        ' El camp següent és C2 a la mateixa pàgina; del darrer camp de la darrera pàgina no es passa
        c1.Selected = True
        Dim nou As Integer
        Assert.Equal(eResultatMovimentCamps.GrupPosat, formulari.MoureCamp(eTipusMovimentCamps.Seguent, nou))
        Assert.Equal(1, nou)
    End Sub

End Class
