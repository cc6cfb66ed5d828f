Imports Bradeto.IURE.Comunes.DataSets
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports Bradeto.IURE.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Interfaz
Imports Xunit

Public Class GestorDepuracionTests

    ''' <summary>
    ''' Relaciones incumplidas de los conjuntos obligatorios (errores) o recomendados (avisos), como las
    ''' leen la revisión y el proceso IURE (código de resultado 1).
    ''' </summary>
    Private Shared Function Incumplidas(ByVal gestor As GestorDepuracion, ByVal id As InfoCuest, ByVal obligatorias As Boolean) As String()
        ' Reads the results left by the latest PasarReglasCuestionario run, as the second half of
        ' the test shows by rerunning the rules and reading again.
        Dim res = gestor.DameResultadosTest(id, False, New List(Of String))
        ' Keeps the sets whose ES_OBLIGATORIO matches the flag, then their relation rows with
        ' result code 1, and returns the rule codes in row order.
        Return (From cjt In res.GTC_TP_RESULTADO_CONJUNTOS Where Convert.ToBoolean(cjt.ES_OBLIGATORIO) = obligatorias
                From r In cjt.GetGTC_TP_RESULTADO_REGRELSRows() Where r.COD_RESULTADO_TEST = 1
                Select r.COD_REGLARELACION).ToArray
    End Function

    <Fact>
    Public Sub ValidacionDelFormularioATRDaErroresYAvisos()
        Dim info As New Persistencia.InfoFormulario With {.TipoCuestionario = "ATR", .SubtipoCuestionario = "ATR", .Ejercicio = 2026, .EjercicioMetadatos = 2026}
        ' Only three keys are given, so the company name and the other data the rules check are
        ' missing.
        info.Claves = New Dictionary(Of String, String) From {{"1010", "B12345678"}, {"8080827", "1"}, {"1024", "28001"}}
        Dim id As New InfoCuest With {.COD_ID_EMPRESA = "Form1", .COD_TIPO_CUESTIONARIO = "ATR", .COD_SUBTIPO_CUESTIONARIO = "ATR",
            .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2026, .COD_EJERCICIO_DEPOSITO = 2026}
        ' The cache must hold the questionnaire before the manager is built on it; the manager is
        ' also stored as the singleton, so code that reaches it through singletonGestorDepuracion
        ' uses this same instance.
        Dim cache As New FormulsGlob
        cache.CargaCuestionario(id, Persistencia.GenerarXML(info, True, False))
        singletonGestorDepuracion.Instancia = New GestorDepuracion(cache)
        Dim gestor As GestorDepuracion = singletonGestorDepuracion.Instancia

        gestor.PasarReglasCuestionario(id, True, Nothing, False)
        Assert.Equal({"O1", "O2", "O3"}, Incumplidas(gestor, id, True))
        Assert.Equal({"R2"}, Incumplidas(gestor, id, False))
        ' DameSitu gives 1 while failures remain and -1 once none are left.
        Assert.Equal(1, gestor.DameSitu(id, False))

        ' Corregidos los datos no queda nada; sin titular real declarado, su relación no se lanza.
        Dim fv = cache.DameFormulValor(id)
        ' Edits go straight into the cached field values, and rerunning the rules then reads the
        ' corrected data.
        fv.GetCamp("C1010").ValStr = "B12345674"
        fv.GetCamp("C1020").ValStr = "Sociedad"
        fv.GetCamp("C8081001").ValStr = "28"
        fv.GetCamp("C8080827").ValStr = "0"
        gestor.PasarReglasCuestionario(id, True, Nothing, False)
        Assert.Empty(Incumplidas(gestor, id, True))
        Assert.Empty(Incumplidas(gestor, id, False))
        Assert.Equal(-1, gestor.DameSitu(id, False))
        ' @EJERACT is replaced by the year passed in.
        Assert.Equal("Titular real declarado en 2026", gestor.SubstituirMacrosDescripcion("Titular real declarado en @EJERACT", 2026))
    End Sub

End Class
