Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.ResultadoTest
Imports Xunit

Public Class GestorDepuracionTests

    <Fact>
    Public Sub PasaLasReglasDelCuestionarioYDaSusResultados()
        Dim cuest As New CuestionarioPrueba
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        ' These values make total activo (300 = 100) equal to 60 + 40, while 400 is 90, so it
        ' differs from 300.
        cuest.Alta(id, "100=60", "200=40", "300=100", "400=90", "500=0")
        Dim fg As New FormulsGlob(cuest)
        ' The gestor is put into the singleton and read back from it, so the calls below use the
        ' instance that other code would get.
        singletonGestorDepuracion.Instancia = New GestorDepuracion(fg, New clsWorkflowsDisco(True), New clsClavesDisco(True))
        Dim gestor = singletonGestorDepuracion.Instancia
        ' Keeps this FormulValor so C300 can be changed later. The second rule pass expects the
        ' gestor to see that change.
        Dim fv = fg.DameFormulValor(id, True)

        ' R1 se cumple; R2 (SITU 1) y R3 (SITU 3, con activo) no.
        gestor.PasarReglasCuestionario(id, True, Nothing, False, False)
        Assert.Equal(1, gestor.DameSitu(id, True))
        Dim res = gestor.DameResultadosTest(id, True, New List(Of String))
        Dim conjunto = Assert.Single(res.GTC_TP_RESULTADO_CONJUNTOS)
        Assert.Equal("CUADRE", conjunto.COD_CONJUNTO)
        ' ES_OBLIGATORIO and EXPLICADA hold Visual Basic True as the decimal -1.
        Assert.Equal(-1D, conjunto.ES_OBLIGATORIO)
        Assert.Equal(2D, conjunto.REGLAS_INCUMPLIDAS)
        Assert.Equal({"R2", "R3"}, res.GTC_TP_RESULTADO_REGRELS.Select(Function(f) f.COD_REGLARELACION).ToArray())
        Assert.All(res.GTC_TP_RESULTADO_REGRELS, Sub(f) Assert.Equal(CDec(enumResultadoTest.Incumplida), f.COD_RESULTADO_TEST))

        gestor.EstablecerExplicacionesCuestionario(id, "R2", "Redondeo", "")
        ' Setting an explanation is expected to leave changes pending. The company text and the CB
        ' text then read back exactly as given, with the empty string kept.
        Assert.True(gestor.HayCambiosExplicacionesPendientes(id))
        Dim empresa As String = Nothing, cb As String = Nothing
        gestor.ObtenerExplicacionesReglaCuestionario(id, "R2", empresa, cb)
        Assert.Equal("Redondeo", empresa)
        Assert.Equal("", cb)
        res = gestor.DameResultadosTest(id, True, New List(Of String))
        Assert.Equal(-1D, res.GTC_TP_RESULTADO_REGRELS.Single(Function(f) f.COD_REGLARELACION = "R2").EXPLICADA)

        ' Sin activo la R3 no se lanza y queda como no evaluada.
        fv.GetCamp("C300").ValStr = "0"
        ' This pass runs after C300 is set to 0. The set still counts two broken rules, and one
        ' rule is now counted as not evaluated.
        gestor.PasarReglasCuestionario(id, True, Nothing, False, False)
        conjunto = gestor.DameResultadosTest(id, True, New List(Of String)).GTC_TP_RESULTADO_CONJUNTOS.Single()
        Assert.Equal(2D, conjunto.REGLAS_INCUMPLIDAS)
        Assert.Equal(1D, conjunto.REGLAS_NO_EVALUADAS)

        Dim texto As String = Nothing, valor As Decimal
        ' Evaluates the expression against the stored values, giving 60 + 40 = 100. The function
        ' returns True on success.
        Assert.True(gestor.EvaluarExpresion(id, "C100 + C200", texto, valor))
        Assert.Equal(100D, valor)
    End Sub

End Class
