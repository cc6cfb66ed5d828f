Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Xunit

Public Class FuncionesTests

    <Fact>
    Public Sub FuncionesDeLasReglasGtcDesdeElMapaConfigurado()
        Dim cuest As New CuestionarioPrueba
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        cuest.Alta(id, "100=60")
        cuest.Alta(CuestionarioPrueba.Id("CBA", "N", 2024))
        Dim fv As FormulValor = New FormulsGlob(cuest).DameFormulValor(id, True)
        Dim ev As New clsEvaluadorExpresiones
        ev.CargarOperadoresFunciones("RelacionesGTC")
        Dim pos As Integer, msg As String = Nothing, valor As IValorCampExpr = Nothing

        Assert.True(ev.CompilarExpresion("M(C100) = 60", fv, pos, msg), msg)
        Assert.Equal(eRESULTADO_EVALUACION.CIERTO, ev.Evaluar(fv, valor))

        ' El cuestionario del año anterior está en la caché de la empresa; el de 2023 no.
        Assert.True(ev.CompilarExpresion("ExisteCuestionario(""CBA"", ""2024"") = 1 AND ExisteCuestionario(""CBA"", ""2023"") = 0", fv, pos, msg), msg)
        Assert.Equal(eRESULTADO_EVALUACION.CIERTO, ev.Evaluar(fv, valor))
        ' El trimestre sólo se da para el CBT, y el tipo debe ser una constante.
        Assert.False(ev.CompilarExpresion("ExisteCuestionario(""CBA"", ""2024"", ""1"") = 1", fv, pos, msg))
        Assert.False(ev.CompilarExpresion("ExisteCuestionario(C100, ""2024"") = 1", fv, pos, msg))
    End Sub

End Class
