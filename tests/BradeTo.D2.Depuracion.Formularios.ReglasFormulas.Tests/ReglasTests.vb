Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas
Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Xunit

''' <summary>
''' Covers single relations (compile, evaluate, dependencies), rule sets with conditions, and
''' explanations stored in the questionnaire dataset.
''' </summary>
Public Class ReglasTests

    ''' <summary>
    ''' Each call loads a new cache under a random company id, so forms built by different tests
    ''' share no fields.
    ''' </summary>
    Private Shared Function Formulario(ByVal claves As Dictionary(Of String, String)) As FormulValor
        Dim deposito As New ClavesD2Persistencia.InfoClavesD2 With {.Claves = claves}
        Dim id As New InfoCuest With {.COD_ID_EMPRESA = Guid.NewGuid().ToString("N"), .COD_TIPO_CUESTIONARIO = "CBB",
            .COD_SUBTIPO_CUESTIONARIO = "N", .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025}
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, ClavesD2Persistencia.GenerarXML(deposito, True, False))
        Return cache.DameFormulValor(id)
    End Function

    <Fact>
    Public Sub ReglaSeCompilaYEvaluaYUnaExpresionErroneaNo()
        Dim fv = Formulario(New Dictionary(Of String, String) From {{"1010", "B12345674"}, {"1020", "Empresa"}})

        Dim regla As New ReglaRelacion(False)
        ' The expression is compiled against fv, and its field references are bound to that form.
        regla.CargarCompilarExpresion("ValidaCIF(C1010) = 1", fv)
        Assert.True(regla.ExpresionDefinida)
        Assert.Equal(eRESULTADO_EVALUACION.CIERTO, regla.Evaluar())
        ' Evaluating again after editing the field gives FALSO without recompiling, so Evaluar
        ' reads the current field values.
        fv.GetCamp("C1010").ValStr = "B12345675"
        Assert.Equal(eRESULTADO_EVALUACION.FALSO, regla.Evaluar())
        ' Dependencies are completed before ClavesUtilizadas is read. Only C1010 is expected,
        ' because the expression uses no other field.
        regla.CompletarDependenciasVarsExpresion()
        Assert.Equal({"C1010"}, regla.ClavesUtilizadas.Cast(Of String).ToArray)

        Dim mal As New ReglaRelacion(True)
        ' An unknown function does not throw. It leaves ExpresionDefinida False, and Evaluar then
        ' returns NO_COMPILADA.
        mal.CargarCompilarExpresion("NoExiste(C1010) = 1", fv)
        Assert.False(mal.ExpresionDefinida)
        Assert.Equal(eRESULTADO_EVALUACION.NO_COMPILADA, mal.Evaluar())

        Dim noEvaluable As New ReglaRelacion(False)
        ' The expression compiles but C1020 holds the text "Empresa", so the subtraction cannot be
        ' evaluated. The result is NO_EVALUABLE with a non-empty reason.
        noEvaluable.CargarCompilarExpresion("C1020 - 1 = 0", fv)
        Assert.Equal(eRESULTADO_EVALUACION.NO_EVALUABLE, noEvaluable.Evaluar())
        Assert.NotEqual("", noEvaluable.MotivoNoEvaluacion)
    End Sub

    <Fact>
    Public Sub ConjuntoLanzaSusReglasSegunLasCondiciones()
        ' The CIF fails validation (last character changed), and a total assets value of 100 makes
        ' the ACTIVO condition true.
        Dim fv = Formulario(New Dictionary(Of String, String) From {{"1010", "B12345675"}, {"10000", "100"}})
        Dim cjt As New ConjuntoReglas
        Dim cond As New Condicion
        ' Rules refer to this condition by the code "ACTIVO" through sCodCondicion.
        cond.datos.sCodigoCondicion = "ACTIVO"
        cond.CargarCompilarExpresion("EstaVacio(C10000) = 0", fv)
        cjt.AnadirCondicion(cond)
        ' bAsociadaSi ties R1 to the condition being true and R2 to it being false. iSITU is the
        ' situation each rule gives the set when it fails: 2 for R1, 1 for R2.
        For Each r In {New With {.Cod = "R1", .Expr = "ValidaCIF(C1010) = 1", .Situ = 2, .Si = True},
                       New With {.Cod = "R2", .Expr = "EstaVacio(C1020) = 0", .Situ = 1, .Si = False}}
            Dim regla As New ReglaRelacion(False)
            regla.datos.sCodigoReglaRel = r.Cod
            regla.datos.iSITU = r.Situ
            regla.datos.sCodCondicion = "ACTIVO"
            regla.datos.bAsociadaSi = r.Si
            regla.CargarCompilarExpresion(r.Expr, fv)
            cjt.AnadirRegla(regla)
        Next

        ' Hay activo: sólo se lanza R1 (asociada al sí) y el conjunto toma su SITU.
        cjt.PasarReglasConjunto()
        ' With C10000 = "100", only R1 runs and fails on the bad CIF. R2 is marked
        ' CONDICION_INCUMPLIDA, and the set takes R1's SITU of 2.
        Assert.Equal(eRESULTADO_EVALUACION.FALSO, cjt.ObtenerReglaCodigo("R1").ResultadoEvaluacion)
        Assert.Equal(eRESULTADO_EVALUACION.CONDICION_INCUMPLIDA, cjt.ObtenerReglaCodigo("R2").ResultadoEvaluacion)
        Assert.Equal(2, cjt.SITU)

        ' Sin activo se lanza R2; si el conjunto no cumple su condición, ninguna.
        fv.GetCamp("C10000").ValStr = ""
        ' With C10000 empty, the condition is false, so R2 runs. C1020 is empty, so R2 fails and
        ' the set's SITU becomes 1 while R1 is not run.
        cjt.PasarReglasConjunto()
        Assert.Equal(eRESULTADO_EVALUACION.CONDICION_INCUMPLIDA, cjt.ObtenerReglaCodigo("R1").ResultadoEvaluacion)
        Assert.Equal(1, cjt.SITU)
        ' The set-level condition asks for an empty C1010, but C1010 holds a CIF, so no rule runs
        ' and SITU falls to -1.
        cjt.CargarCompilarCondicionConjunto("EstaVacio(C1010) = 1", "Sin CIF", fv)
        cjt.PasarReglasConjunto()
        Assert.Equal(eRESULTADO_EVALUACION.CONDICION_INCUMPLIDA, cjt.ObtenerReglaCodigo("R2").ResultadoEvaluacion)
        Assert.Equal(-1, cjt.SITU)
    End Sub

    <Fact>
    Public Sub ExplicacionesDeLasRelacionesSeGuardanEnElCuestionario()
        Dim deposito As New ClavesD2Persistencia.InfoClavesD2 With {.Claves = New Dictionary(Of String, String) From {{"1010", "B12345674"}}}
        Dim id As New InfoCuest With {.COD_ID_EMPRESA = Guid.NewGuid().ToString("N"), .COD_TIPO_CUESTIONARIO = "CBB",
            .COD_SUBTIPO_CUESTIONARIO = "N", .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025}
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, ClavesD2Persistencia.GenerarXML(deposito, True, False))
        ' The dataset of editable questionnaires for this company is where explanations are
        ' stored.
        Dim ds = cache.DameDsCuestionariosModificables(id.COD_ID_EMPRESA)
        ' The workflow definition is read from the metadata folder beside the test binaries.
        Dim dsWkf = CacheWorkflow.DameWorkflow(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Metadatos2025", "Workflow_CBB_N_2025.alviLia"))
        ' Rules are loaded for the id against the live form and the dataset, so explanation
        ' updates land in ds.
        Dim wkf = New ReglasGlob().CargarReglasCuestionarioDS(id, cache.DameFormulValor(id), ds, dsWkf)

        ' La empresa explica R1: se lee de vuelta y queda en el cuestionario, pendiente de guardar.
        wkf.ActualizarExplicacionesRelacion("R1", "Explica la empresa", "")
        Dim empresa As String = Nothing, cb As String = Nothing
        wkf.ObtenerExplicacionesRelacion("R1", empresa, cb)
        Assert.Equal("Explica la empresa", empresa)
        Assert.True(wkf.HayCambiosExplicacionesPendientes())
        ' The explanation is added to ds as one CDROM_EXPLICACION_RELACIONES row keyed by the
        ' relation code, and nothing is saved to disk yet.
        Assert.Equal(1, ds.CDROM_EXPLICACION_RELACIONES.Count)
        Assert.Equal("R1", ds.CDROM_EXPLICACION_RELACIONES(0).COD_REGLARELACION)
    End Sub

End Class
