Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Xunit

Public Class ReglasTests

    ''' <summary>
    ''' Each argument is "key=value" and sets the text of field C&lt;key&gt;. For example, "300=100"
    ''' sets C300 to "100". Fields that are not given keep the state they had from DameFormulValor.
    ''' </summary>
    Private Shared Function Valores(ByVal ParamArray claves As String()) As FormulValor
        Dim fv As FormulValor = New CuestionarioPrueba().DameFormulValor(CuestionarioPrueba.Id("CBA", "N", 2025))
        For Each v As String In claves
            fv.GetCamp("C" & v.Split("="c)(0)).ValStr = v.Split("="c)(1)
        Next
        Return fv
    End Function

    <Fact>
    Public Sub CargaCompilaYPasaLasReglasDelWorkflowDelCuestionario()
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        Dim cuest As New CuestionarioPrueba
        ' Alta with no values leaves only the header row, which is enough to supply the
        ' questionnaire dataset for loading rules.
        cuest.Alta(id)
        Dim fv = Valores("100=60", "200=40", "300=100", "400=90", "500=0")
        Dim lector As New clsWorkflowsDisco(False)
        Dim dsWkf = lector.DameWorkFlow(New IDWorkflow With {.COD_TIPO_CUESTIONARIO = "CBA", .COD_SUBTIPO_CUESTIONARIO = "N",
                                        .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO = 2025, .COD_WORKFLOW = lector.CodigoPorDefectoWorkflow})

        Dim reglas As New ReglasGlob
        ' Loads and compiles the workflow's rules against fv. The returned workflow is the same
        ' object that ObtenerWorkflowCuestionario later gives for this id.
        Dim wkf = reglas.CargarReglasCuestionarioDS(id, fv, cuest.ConsultaCuestionarioID(id), dsWkf)
        Assert.Same(wkf, reglas.ObtenerWorkflowCuestionario(id))
        Dim cjt As ConjuntoReglas = wkf.ObtenerConjuntoCodigo("CUADRE", False)
        Assert.Equal({"R1", "R2", "R3"}, cjt.Cast(Of ReglaRelacion).Select(Function(r) r.datos.sCodigoReglaRel))
        Assert.All(cjt.Cast(Of ReglaRelacion), Sub(r) Assert.True(r.ExpresionDefinida))

        ' With C100=60, C200=40, C300=100 and C400=90, only R1 holds. R2's right-hand side
        ' evaluates to 90, the value of C400.
        wkf.PasarReglasConjuntos()
        Assert.Equal(New eRESULTADO_EVALUACION() {eRESULTADO_EVALUACION.CIERTO, eRESULTADO_EVALUACION.FALSO, eRESULTADO_EVALUACION.FALSO},
                     cjt.Cast(Of ReglaRelacion).Select(Function(r) r.ResultadoEvaluacion).ToArray())
        Assert.Equal(2, cjt.EstadisticasConjunto.iIncumplidasTotal)
        Assert.Equal(1, cjt.SITU)
        Assert.Equal(90D, cjt.ObtenerReglaCodigo("R2").ResultadoEvaluacionValorDerecho.Valor)

        ' Sin activo no se cumple la condición de la R3, que no se lanza.
        fv.GetCamp("C300").ValStr = "0"
        ' The pass runs again without reloading. The rules read fv when they are evaluated, so
        ' C300 = 0 is seen and R3's condition fails.
        wkf.PasarReglasConjuntos()
        Assert.Equal(eRESULTADO_EVALUACION.ReglaNoLanzada, cjt.ObtenerReglaCodigo("R3").ResultadoEvaluacion)
        ' Un conjunto desactivado no se pasa.
        fv.GetCamp("C300").ValStr = "100"
        ' A disabled set is skipped. R1 would be CIERTO with C300 back at 100, as in the first
        ' pass, so FALSO shows it kept the result of the pass where C300 was 0.
        cjt.ConjuntoActivado = False
        wkf.PasarReglasConjuntos()
        Assert.Equal(eRESULTADO_EVALUACION.FALSO, cjt.ObtenerReglaCodigo("R1").ResultadoEvaluacion)
    End Sub

    <Fact>
    Public Sub ReglasQueNoCompilanNoSeEvaluanOQuedanFueraPorSuCondicion()
        ' Only C100 = 60 and C500 = 0 are set. The zero is what makes the division rule fail when
        ' it is evaluated.
        Dim fv = Valores("100=60", "500=0")
        Dim cjt As New ConjuntoReglas
        Dim noCompila As New ReglaRelacion(False), divCero As New ReglaRelacion(False)
        Dim siGrande As New ReglaRelacion(False), noGrande As New ReglaRelacion(False)
        ' C999 is not one of the six fields, so compiling fails and ExpresionDefinida stays False.
        noCompila.CargarCompilarExpresion("C999 > 0", fv)
        ' This compiles, but evaluating 60 / 0 cannot give a result. The rule is marked
        ' NO_EVALUABLE and given a reason.
        divCero.CargarCompilarExpresion("C100 / C500 > 1", fv)
        ' Both rules depend on condition GRANDE. C100 > 1000 is false with 60, so siGrande is not
        ' launched.
        For Each r In {siGrande, noGrande}
            r.datos.sCodCondicion = "GRANDE"
            r.CargarCompilarExpresion("C100 > 100", fv)
            cjt.AnadirRegla(r)
        Next
        ' Setting bAsociadaSi to False makes noGrande run when GRANDE is false. Its 60 > 100 gives
        ' FALSO, the single broken rule.
        noGrande.datos.bAsociadaSi = False
        cjt.AnadirRegla(noCompila)
        cjt.AnadirRegla(divCero)
        Dim grande As New Condicion
        grande.datos.sCodigoCondicion = "GRANDE"
        grande.CargarCompilarExpresion("C100 > 1000", fv)
        cjt.AnadirCondicion(grande)
        ' The set's own condition C100 > 0 holds with 60, so the rules inside the set are allowed
        ' to run.
        cjt.CargarCompilarCondicionConjunto("C100 > 0", "Hay activo", fv)

        cjt.PasarReglasConjunto()
        Assert.False(noCompila.ExpresionDefinida)
        Assert.Equal(eRESULTADO_EVALUACION.NO_COMPILADA, noCompila.ResultadoEvaluacion)
        Assert.Equal(eRESULTADO_EVALUACION.NO_EVALUABLE, divCero.ResultadoEvaluacion)
        Assert.NotEmpty(divCero.MotivoNoEvaluacion)
        Assert.Equal(eRESULTADO_EVALUACION.ReglaNoLanzada, siGrande.ResultadoEvaluacion)
        Assert.Equal(eRESULTADO_EVALUACION.FALSO, noGrande.ResultadoEvaluacion)
        Assert.Equal(1, cjt.EstadisticasConjunto.iNoCompiladasTotal)
        Assert.Equal(1, cjt.EstadisticasConjunto.iNoEvaluablesTotal)
        Assert.Equal(1, cjt.EstadisticasConjunto.iIncumplidasTotal)

        ' Si no se cumple la condición del conjunto no se lanza ninguna regla.
        fv.GetCamp("C100").ValStr = "0"
        ' With C100 = 0 the set condition fails. No rule is launched, not even the one that does
        ' not compile, and SITU becomes -1.
        cjt.PasarReglasConjunto()
        Assert.All(cjt.Cast(Of ReglaRelacion), Sub(r) Assert.Equal(eRESULTADO_EVALUACION.ReglaNoLanzada, r.ResultadoEvaluacion))
        Assert.Equal(-1, cjt.SITU)
    End Sub

    <Fact>
    Public Sub ExplicacionesDeLasReglasSeCambianListanYBorranPorTrimestre()
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        Dim cuest As New CuestionarioPrueba
        cuest.Alta(id)
        Dim ds = cuest.ConsultaCuestionarioID(id)
        Dim wkf As New ConjuntosWorkflow
        ' Explanations are read from and written to ds. The row count checked at the end shows the
        ' edits land in CDROM_EXPLICACION_RELACIONES.
        wkf.CargarExplicacionesCuestionarioDS(id, ds)

        ' La empresa explica R1 y R2; guardado el cuestionario, el CB añade su explicación a R1.
        wkf.ActualizarExplicacionesRelacion("R1", "Explica la empresa", "")
        wkf.ActualizarExplicacionesRelacion("R2", "Otra explicación", "Del CB")
        ' AcceptChanges marks the rows written so far as unchanged. The next update to R1 then
        ' works on a committed row rather than a newly added one.
        ds.AcceptChanges()
        wkf.ActualizarExplicacionesRelacion("R1", "Explica la empresa", "Explica el CB")
        Dim empresa As String = Nothing, cb As String = Nothing
        wkf.ObtenerExplicacionesRelacion("R1", empresa, cb)
        Assert.Equal("Explica el CB", cb)

        ' R2 se vacía y ya no se lista; R3 se añade y el trimestre se borra entero.
        wkf.ActualizarExplicacionesRelacion("R2", "", "")
        ' Once both of R2's texts are empty it is left out, so quarter 0 lists only R1.
        Assert.Equal({"R1"}, wkf.ObtenerExplicaciones(id.COD_TRIMESTRE).Keys)
        wkf.ActualizarExplicacionesRelacion("R3", "", "Nueva")
        ' This removes every explanation of the quarter, including R3 added just before, and also
        ' deletes their rows from the dataset.
        wkf.BorraExplicaciones(id.COD_TRIMESTRE)
        Assert.Empty(wkf.ObtenerExplicaciones(id.COD_TRIMESTRE))
        Assert.Equal(0, ds.CDROM_EXPLICACION_RELACIONES.Rows.Count)
    End Sub

End Class
