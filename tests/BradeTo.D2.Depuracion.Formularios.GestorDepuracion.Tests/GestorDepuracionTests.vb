Imports System.IO
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Xunit

''' <summary>
''' Runs the validation rules of a loaded deposit through GestorDepuracion and checks which
''' obligatory and recommended relations fail.
''' </summary>
Public Class GestorDepuracionTests

    ''' <summary>
    ''' Incumplidas de los conjuntos obligatorios (errores) o recomendados (avisos), como las lee el proceso RD2.
    ''' </summary>
    Private Shared Function Incumplidas(ByVal gestor As GestorDepuracion, ByVal id As InfoCuest, ByVal obligatorias As Boolean) As String()
        ' Results are read back without a filter list. Sets are split by ES_OBLIGATORIO, and a
        ' rule row counts as failed when COD_RESULTADO_TEST is 1. Each failure is returned as
        ' "code:description" so a whole set can be compared in one assertion.
        Dim res = gestor.DameResultadosTest(id, False, New List(Of String))
        Return (From cjt In res.GTC_TP_RESULTADO_CONJUNTOS Where Convert.ToBoolean(cjt.ES_OBLIGATORIO) = obligatorias
                From r In cjt.GetGTC_TP_RESULTADO_REGRELSRows() Where r.COD_RESULTADO_TEST = 1
                Select r.COD_REGLARELACION & ":" & r.DESC_REGLARELACION).ToArray
    End Function

    <Fact>
    Public Sub ValidacionDeUnDepositoDaErroresYAvisos()
        PathTrabajo.pathDirTrabajoBatch = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(PathTrabajo.DameDirectorioDepositoActual("Dep1"))
        Dim deposito As New ClavesD2Persistencia.InfoClavesD2
        ' The deposit has no denomination (1020), an invalid CNAE "9999" and a total assets value
        ' (10000) of 100. Each of these makes one rule fail below.
        deposito.Claves = New Dictionary(Of String, String) From {{"1010", "B12345674"}, {"2001", "9999"}, {"10000", "100"}}

        Dim id As New InfoCuest With {.COD_ID_EMPRESA = "Dep1", .COD_TIPO_CUESTIONARIO = "CBB", .COD_SUBTIPO_CUESTIONARIO = "N",
            .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025, .COD_EJERCICIO_DEPOSITO = 2025}
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, ClavesD2Persistencia.GenerarXML(deposito, True, False))
        ' The gestor is stored in the singleton, so any code that reads
        ' singletonGestorDepuracion.Instancia works with this cache.
        singletonGestorDepuracion.Instancia = New GestorDepuracion(cache)
        Dim gestor As GestorDepuracion = singletonGestorDepuracion.Instancia

        gestor.PasarReglasCuestionario(id, True, Nothing, False)
        ' Only the missing denomination is an error. The bad CNAE and the missing non-current
        ' assets are warnings.
        Assert.Equal({"O2:FALTA LA DENOMINACIÓN SOCIAL"}, Incumplidas(gestor, id, True))
        Assert.Equal({"R1:EL CNAE DE LA ACTIVIDAD NO ES VÁLIDO", "R2:CON TOTAL ACTIVO, FALTA EL ACTIVO NO CORRIENTE"}, Incumplidas(gestor, id, False))
        ' DameSitu gives 1 while relations fail and -1 once none do, as checked further down.
        Assert.Equal(1, gestor.DameSitu(id, False))

        ' Corregidos los datos no queda nada; sin total activo, la relación con condición no se lanza.
        Dim fv = cache.DameFormulValor(id)
        fv.GetCamp("C1020").ValStr = "Empresa"
        fv.GetCamp("C2001").ValStr = "6201"
        fv.GetCamp("C10000").ValStr = ""
        ' The rules run again on the same form, so the results reflect the edited field values.
        gestor.PasarReglasCuestionario(id, True, Nothing, False)
        Assert.Empty(Incumplidas(gestor, id, True))
        Assert.Empty(Incumplidas(gestor, id, False))
        Assert.Equal(-1, gestor.DameSitu(id, False))
        ' Once C10000 is cleared, R2's condition no longer holds. R2 is reported as ReglaNoLanzada
        ' rather than as passed or failed.
        Assert.Equal(eRESULTADO_EVALUACION.ReglaNoLanzada, gestor.ObtenerReglaCuestionario(id, "RECOMENDADAS", False, "R2").ResultadoEvaluacion)
    End Sub

End Class
