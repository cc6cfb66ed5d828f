Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Xunit

' Los lectores leen el juego de metadatos que la parte copia a la carpeta de salida (Metadatos\...).
Public Class LectoresDiscoTests

    ''' <summary>
    ''' One identifier for the CBA keys under plan 2007, reused so the cache assertions ask for the
    ''' same keys.
    ''' </summary>
    Private Shared ReadOnly ClavesCBA As New IDClaves With {.COD_PLAN_CONTABLE = 2007, .COD_TIPO_CUESTIONARIO = "CBA"}

    <Fact>
    Public Sub ClavesDeUnTipoDeCuestionarioConSusSubtiposYVigencia()
        ' Built with True. The assertions below show the claves dataset is returned from a cache
        ' until VaciarCache.
        Dim lector As IClaves = New clsClavesDisco(True)
        Dim ds = lector.DameClaves(ClavesCBA)
        ' Looks up key 300 by the composite primary key: plan, type and key.
        Dim total = ds.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(2007, "CBA", 300)
        Assert.Equal("Total activo", total.DESCRIPCION)
        Assert.False(total.IsIMPORTENull)
        Dim reducido = ds.GTC_T_SUBTIPOS_CUESTIONARIO.FindByCOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIO("CBA", "R")
        ' Subtype R's own key list leaves out key 500.
        Assert.DoesNotContain(reducido.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows(), Function(f) f.COD_CLAVE = 500)

        ' Con caché se devuelve el mismo conjunto hasta vaciarla.
        Assert.Same(ds, lector.DameClaves(New IDClaves With {.COD_PLAN_CONTABLE = 2007D, .COD_TIPO_CUESTIONARIO = "CBA"}))
        ' After VaciarCache the same request reads a new dataset.
        lector.VaciarCache()
        Assert.NotSame(ds, lector.DameClaves(ClavesCBA))

        ' Vigente desde su ejercicio (2024) hasta el de baja, sin incluirlo.
        total.EJERCICIO_BAJA = 2026
        ' With EJERCICIO_BAJA 2026, the key is inactive in 2023, before its start year. It is
        ' active in 2025 and inactive in 2026, since the end year is excluded. Year 0 counts as
        ' active.
        Assert.False(lector.EstaActiva(total, 2023))
        Assert.True(lector.EstaActiva(total, 2025))
        Assert.False(lector.EstaActiva(total, 2026))
        Assert.True(lector.EstaActiva(total, 0))
    End Sub

    <Fact>
    Public Sub WorkflowDelCuestionarioConSusReglas()
        Dim lector As IWorkflows = New clsWorkflowsDisco(False)
        Dim id As New IDWorkflow With {.COD_TIPO_CUESTIONARIO = "CBA", .COD_SUBTIPO_CUESTIONARIO = "R", .COD_PLAN_CONTABLE = 2007,
                                       .COD_EJERCICIO = 2025, .COD_WORKFLOW = lector.CodigoPorDefectoWorkflow}
        Dim wf = lector.DameWorkFlow(id)
        ' Each Single asserts one workflow and one workflow-set link, and the set is then taken
        ' from that link's parent.
        Dim conjunto = Assert.Single(Assert.Single(wf.GTC_T_WORKFLOWS).GetGTC_T_WORKFLOW_CONJUNTOSRows()).GTC_T_CONJUNTOSRowParent
        Assert.Equal("R", conjunto.COD_SUBTIPO_CUESTIONARIO)
        ' The set's rules are reached through the expression-set rows. They are expected in this
        ' order.
        Assert.Equal({"C300 = C100 + C200", "C300 = C400"},
                     conjunto.GetGTC_T_EXPRESIONCONJUNTOSRows().Select(Function(e) e.GTC_T_REGLASRELACIONESRowParent.EXPRESION))

        ' El CBT no lleva el subtipo en el nombre del fichero.
        id = New IDWorkflow With {.COD_TIPO_CUESTIONARIO = "CBT", .COD_SUBTIPO_CUESTIONARIO = "T", .COD_EJERCICIO = 2026}
        ' No plan is given for the CBT, yet a workflow of type CBT is still found.
        Assert.Equal("CBT", lector.DameWorkFlow(id).GTC_T_WORKFLOWS(0).COD_TIPO_CUESTIONARIO)
    End Sub

    <Fact>
    Public Sub ImportacionPregrabadaYDelAnoAnterior()
        Dim lector As IImportaciones = New clsImportacionesDisco()
        Dim id As New IDImportacion With {.COD_TIPO = IDImportacion.eTipoImportacion.PreGrabado, .COD_TIPO_CUESTIONARIO = "CBA",
                                          .COD_EJERCICIO = 2025, .COD_PLAN_CONTABLE = 2007}
        ' ToDictionary throws on a repeated COD_CLAVE, so this also asserts that the keys are
        ' unique.
        Dim formulas = lector.DameImportacion(id).GTC_T_IMPORTACIONES.ToDictionary(Function(f) f.COD_CLAVE, Function(f) f.EXPRESION)
        Assert.Equal("C100 + C200", formulas(300))
        Assert.Equal(3, formulas.Count)

        ' The same identifier is reused for the previous-year import. Changing it to 2030 then
        ' asks for a file that does not exist.
        id.COD_TIPO = IDImportacion.eTipoImportacion.AnioAnterior
        Assert.Equal(3, lector.DameImportacion(id).GTC_T_IMPORTACIONES.Count)
        id.COD_EJERCICIO = 2030
        Dim ex = Assert.Throws(Of Exception)(Sub() lector.DameImportacion(id))
        Assert.StartsWith("No existe el fichero de metadatos", ex.Message)
    End Sub

    <Fact>
    Public Sub JerarquiaCnaesYConversion09a25()
        Dim jerarquia As IJerarquiaCnaes = New clsJerarquiaCnaesDisco(True, DirectoriosCuestionarios.MetadatosCuestionarios)
        Dim id As New IDJerarquiaCnaes With {.planContable = 2007, .tipo = IDJerarquiaCnaes.eTipoCnae.actividades,
                                             .nivel = IDJerarquiaCnaes.eNivelCnae.Niveles_3_Digitos}
        ' Activity 4711 is expected under sector 47 in the 2025 hierarchy.
        Dim cnae = jerarquia.DameCnaes(id, 2025).GEM_JERARQUIA_AAEE.FindByCNAE("4711")
        Assert.Equal("47", cnae.SECTOR)
        ' Antes de 2025 el plan 2007 usa la CNAE-2009, que no se distribuye.
        jerarquia.VaciarCache()
        ' A 2024 questionnaire needs the 2009 hierarchy file. Its absence surfaces as an exception
        ' naming the file.
        Dim ex = Assert.Throws(Of Exception)(Sub() jerarquia.DameCnaes(id, 2024))
        Assert.EndsWith("JerarquiasAAEE_2009_CB_3.alviLia", ex.Message)

        Dim cnaes25 As IJerarquiaCnaes25 = New clsCnaes25Disco(True, DirectoriosCuestionarios.MetadatosCNAE25)
        Assert.NotNull(cnaes25.DameCnaes().GEM_JERARQUIA_AAEE.FindByCNAE("6202"))
        ' The conversion map sends 6201 to both 6201 and 6202.
        Assert.Equal({"6201", "6202"}, cnaes25.DameConversion09a25()("6201"))
    End Sub

    <Fact>
    Public Sub JerarquiaCnaesEnCacheSegunElEjercicioDelCuestionario()
        Dim jerarquia As IJerarquiaCnaes = New clsJerarquiaCnaesDisco(True, DirectoriosCuestionarios.MetadatosCuestionarios)
        Dim id As New IDJerarquiaCnaes With {.planContable = 2007, .tipo = IDJerarquiaCnaes.eTipoCnae.actividades,
                                             .nivel = IDJerarquiaCnaes.eNivelCnae.Niveles_3_Digitos}
        Dim cnaes2025 = jerarquia.DameCnaes(id, 2025)
        ' Years 2025 and 2026 share the same cached dataset, yet 2024 still goes to disk for its
        ' own file.
        Assert.Same(cnaes2025, jerarquia.DameCnaes(id, 2026))
        ' Un cuestionario de 2024 pide la CNAE-2009 aunque la de 2025 esté en la caché.
        Dim ex = Assert.Throws(Of Exception)(Sub() jerarquia.DameCnaes(id, 2024))
        Assert.EndsWith("JerarquiasAAEE_2009_CB_3.alviLia", ex.Message)
    End Sub

    <Fact>
    Public Sub VisualizacionDelSubtipoYFicheroInexistente()
        Dim lector As IVisualizaciones = New clsVisualizacionesDisco(True)
        Dim json = lector.DameVisualizacion(New IDVisualizacion With {.COD_TIPO_CUESTIONARIO = "CBA", .COD_SUBTIPO_CUESTIONARIO = "N", .COD_EJERCICIO = 2025})
        Dim visual = Newtonsoft.Json.Linq.JObject.Parse(json)
        ' The JSON is expected to have a "paginas" array whose third page lists C500 first.
        Assert.Equal("C500", visual("paginas")(2)("claves")(0).ToString())

        ' The missing file name is built from type, subtype and year. CBA, N and 2030 give
        ' Visual_CBA_N_2030.alviLia.
        Dim ex = Assert.Throws(Of Exception)(Sub() lector.DameVisualizacion(New IDVisualizacion With {.COD_TIPO_CUESTIONARIO = "CBA", .COD_SUBTIPO_CUESTIONARIO = "N", .COD_EJERCICIO = 2030}))
        Assert.StartsWith("No existe el fichero de metadatos", ex.Message)
        Assert.EndsWith("Visual_CBA_N_2030.alviLia", ex.Message)
    End Sub

End Class
