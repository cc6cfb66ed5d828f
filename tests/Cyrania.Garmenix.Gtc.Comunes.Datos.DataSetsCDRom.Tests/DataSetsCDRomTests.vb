Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Xunit

''' <summary>
''' Test class that builds typed DataSets by hand. It checks that they rebuild from their own
''' serialized text, that key validation rejects rows, and that relations enforce parent rows.
''' </summary>
Public Class DataSetsCDRomTests

    ' Añade a la tabla una fila con los pares columna/valor dados; la fecha y el usuario de
    ' modificación, cuando la tabla los tiene, se rellenan solos.
    Private Shared Function Fila(ByVal tabla As DataTable, ByVal ParamArray pares() As Object) As DataRow
        ' The row is created but not attached until all values are set. Any primary-key or
        ' relation constraint is therefore checked once, when the row is added.
        Dim r As DataRow = tabla.NewRow()
        ' The defaults are written before the pairs, so a pair naming the same column overrides
        ' them. The user "u1" is the one that Valida must later receive.
        If tabla.Columns.Contains("FECHA_MODIFICACION") Then r("FECHA_MODIFICACION") = Date.Today
        If tabla.Columns.Contains("USU_MODIFICACION") Then r("USU_MODIFICACION") = "u1"
        ' The pairs are read two at a time as column name and value. An odd-length array makes
        ' pares(i + 1) fall outside the array on the last step.
        For i As Integer = 0 To pares.Length - 1 Step 2
            r(CStr(pares(i))) = pares(i + 1)
        Next
        tabla.Rows.Add(r)
        Return r
    End Function

    ''' <summary>
    ''' Builds a key row for plan 1990, questionnaire type "CBA" and year 2024 with the given code.
    ''' The description is "Clave " plus the code, so code 100 gives "Clave 100".
    ''' </summary>
    Private Shared Function Clave(ByVal tabla As DataTable, ByVal codigo As Integer, ByVal ParamArray otros() As Object) As DataRow
        Dim r As DataRow = Fila(tabla, "COD_PLAN_CONTABLE", 1990, "COD_TIPO_CUESTIONARIO", "CBA", "COD_CLAVE", codigo,
                                "COD_EJERCICIO", 2024, "DESCRIPCION", "Clave " & codigo, "COD_CONFIDENCIALIDAD", 2,
                                "EXTERNA", 0, "TEMPORAL", 0, "COD_TIPO_CLAVE", 1, "EXPORTABLE_DRE", 0)
        ' The extra pairs are applied after the defaults, so a caller can replace COD_TIPO_CLAVE
        ' or add optional columns such as IMPORTE or AYUDA.
        For i As Integer = 0 To otros.Length - 1 Step 2
            r(CStr(otros(i))) = otros(i + 1)
        Next
        Return r
    End Function

    <Fact>
    Public Sub MetadatosSeRecuperanDeSuFormaSerializada()
        ' Claves: el lector de disco pasa a CrearDS el texto del fichero (aquí, el XML del conjunto).
        Dim claves As New DSTClaves
        Clave(claves.GTC_T_CLAVES, 100, "IMPORTE", -1)
        Clave(claves.GTC_T_CLAVES, 200, "AYUDA", "Ayuda 200")
        Fila(claves.GTC_T_SUBTIPOS_CUESTIONARIO, "COD_TIPO_CUESTIONARIO", "CBA", "COD_SUBTIPO_CUESTIONARIO", "N")
        ' The link row reuses plan 1990, type "CBA", subtipo "N" and key 100. It therefore has
        ' both parents, the subtipo row and key 100, added just above it.
        Fila(claves.GTC_T_CLAVES_SUBTIPOS_CUEST, "COD_PLAN_CONTABLE", 1990, "COD_TIPO_CUESTIONARIO", "CBA",
             "COD_SUBTIPO_CUESTIONARIO", "N", "COD_CLAVE", 100)
        ' Every assertion that follows reads the dataset rebuilt by CrearDS, never the one filled
        ' above. It therefore tests the round trip through the text.
        Dim leido As DSTClaves = DSTClaves.CrearDS(claves.SerializaXML())
        Dim subtipo = leido.GTC_T_SUBTIPOS_CUESTIONARIO.FindByCOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIO("CBA", "N")
        ' The link is reached from the subtipo side and then climbs to its parent key, so the
        ' relation must survive the round trip in both directions.
        Dim enlace = Assert.Single(subtipo.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows())
        Assert.Equal("Clave 100", enlace.GTC_T_CLAVESRowParent.DESCRIPCION)
        ' Key 100 was given IMPORTE but no AYUDA. An unset optional column must come back null
        ' rather than as an empty string.
        Assert.True(enlace.GTC_T_CLAVESRowParent.IsAYUDANull)
        Assert.False(enlace.GTC_T_CLAVESRowParent.IsIMPORTENull)
        Dim clave200 = leido.GTC_T_CLAVES.FindByCOD_PLAN_CONTABLECOD_TIPO_CUESTIONARIOCOD_CLAVE(1990, "CBA", 200)
        Assert.Equal("Ayuda 200", clave200.AYUDA)
        Assert.Empty(clave200.GetGTC_T_CLAVES_SUBTIPOS_CUESTRows())
        ' No row is added to this table by the test, so the five rows expected here do not come
        ' from the Fila calls.
        Assert.Equal(5, leido.GTC_T_DOMINIO_CONFIDENCIALIDAD.Count)

        ' Workflow: el recorrido de ConjuntosWorkflow, del workflow a la expresión de cada regla.
        Dim wf As New DSTWorkflowDepuracion
        ' This is the common key prefix of five name/value pairs (ten elements). Each workflow
        ' table reuses it with its own extra columns.
        Dim k() As Object = {"COD_PLAN_CONTABLE", 1990, "COD_TIPO_CUESTIONARIO", "CBA", "COD_EJERCICIO", 2024,
                             "COD_SUBTIPO_CUESTIONARIO", "N", "COD_VERSION", 1}
        ' The conjunto key is the prefix plus ES_DE_REGLAS and COD_CONJUNTO. That gives fourteen
        ' elements, shared by the conjunto row, its workflow link and its expression link.
        Dim cjt() As Object = k.Concat({"ES_DE_REGLAS", -1, "COD_CONJUNTO", "C1"}).ToArray()
        ' Take(8) keeps the first four pairs and drops COD_VERSION, so the workflow row is keyed
        ' only by plan, type, year and subtipo.
        Fila(wf.GTC_T_WORKFLOWS, k.Take(8).Concat({"COD_WORKFLOW", "W", "TIPO", 1}).ToArray())
        Fila(wf.GTC_T_CONJUNTOS, cjt.Concat({"ES_OBLIGATORIO", 0, "ES_EXTERNO", 0, "ACCESO_CONCEPTOS", 0,
                                             "ORDEN_AYUDA_ACTIVA", 0, "ACCESO_DATOS_EXTERNOS", 0}).ToArray())
        Fila(wf.GTC_T_WORKFLOW_CONJUNTOS, cjt.Concat({"COD_WORKFLOW", "W", "ORDEN", 1}).ToArray())
        Fila(wf.GTC_T_REGLASRELACIONES, k.Concat({"ES_REGLA", -1, "COD_REGLARELACION", "R1", "EXPRESION", "[100]>=0",
                                                 "MOTIVO_MODIFICACION", "alta"}).ToArray())
        ' This row joins conjunto C1 to rule R1. Without it, the walk from the conjunto down to
        ' the rule at the end would find no child.
        Fila(wf.GTC_T_EXPRESIONCONJUNTOS, cjt.Concat({"COD_REGLARELACION", "R1"}).ToArray())
        Dim wfLeido As DSTWorkflowDepuracion = DSTWorkflowDepuracion.CrearDS(wf.SerializaXML())
        ' The read workflow is reached by position because only one was written. Its single link
        ' row leads to the conjunto as parent.
        Dim enWf = Assert.Single(wfLeido.GTC_T_WORKFLOWS.Item(0).GetGTC_T_WORKFLOW_CONJUNTOSRows())
        Dim conjunto = enWf.GTC_T_CONJUNTOSRowParent
        Assert.Equal("C1", conjunto.COD_CONJUNTO)
        Assert.True(conjunto.IsEXPRESION_CONDICIONNull)
        ' The walk continues from the conjunto to its expression link and up to the rule, where
        ' the expression text must be preserved exactly.
        Dim regla = Assert.Single(conjunto.GetGTC_T_EXPRESIONCONJUNTOSRows()).GTC_T_REGLASRELACIONESRowParent
        Assert.Equal("[100]>=0", regla.EXPRESION)
        Assert.True(regla.IsDESC_FORMULANull)

        ' Importaciones pregrabadas: cada fórmula cuelga de su clave y de su tipo de importación.
        Dim imp As New DSTImportaciones
        Clave(imp.GTC_T_CLAVES, 100)
        Fila(imp.GTC_T_TIPOS_IMPORTACION, "COD_PLAN_CONTABLE", 1990, "COD_TIPO_CUESTIONARIO", "CBA", "COD_EJERCICIO", 2024,
             "COD_TIPO_IMPORTACION", "PreGrabado", "COD_PLAN_CONTABLE_RELACIONAR", 1990,
             "COD_TIPO_CUESTIONARIRELACIONAR", "CBA", "COD_EJERCICIO_RELACIONAR", 2023)
        Fila(imp.GTC_T_IMPORTACIONES, "COD_PLAN_CONTABLE", 1990, "COD_TIPO_CUESTIONARIO", "CBA", "COD_EJERCICIO", 2024,
             "COD_TIPO_IMPORTACION", "PreGrabado", "COD_CLAVE", 100, "EXPRESION", "[100]")
        Dim impLeido As DSTImportaciones = DSTImportaciones.CrearDS(imp.SerializaXML())
        Dim formula = Assert.Single(impLeido.GTC_T_IMPORTACIONES)
        Assert.Equal(100D, formula.COD_CLAVE)
        Assert.Equal("[100]", formula.EXPRESION)

        ' Fórmulas contables: el esquema viaja con los datos.
        Dim forCon As New DSTForConDepuracion
        ' The FORMULAS table is added at run time, so it is not part of the dataset's fixed
        ' schema.
        Dim formulas As DataTable = forCon.Tables.Add("FORMULAS")
        formulas.Columns.Add("EXPRESION")
        formulas.Rows.Add("[1]+[2]")
        Dim xml As New IO.StringWriter
        ' WriteSchema puts the XSD inline before the data. This lets CrearDS recreate the FORMULAS
        ' table and its EXPRESION column from text alone.
        forCon.WriteXml(xml, XmlWriteMode.WriteSchema)
        Assert.Equal("[1]+[2]", DSTForConDepuracion.CrearDS(xml.ToString()).Tables("FORMULAS").Rows(0)("EXPRESION"))
    End Sub

    <Fact>
    Public Sub ValidaClavesCompruebaUsuarioYEjerciciosYLimpiaCamposDelTipo()
        Dim ds As New DSTClaves
        ' The override sets COD_TIPO_CLAVE to 0 and fills MINIMO 1, MAXIMO 5 and IMPORTE -1, so
        ' the clearing done by Valida can be observed.
        Dim r = CType(Clave(ds.GTC_T_CLAVES, 100, "COD_TIPO_CLAVE", 0, "MINIMO", 1, "MAXIMO", 5, "IMPORTE", -1), DSTClaves.GTC_T_CLAVESRow)
        ' Fila stamped USU_MODIFICACION as "u1", so validating as "otro" fails before any other
        ' check.
        Assert.False(ds.Valida("otro"))
        Assert.Equal("Usuario incorrecto", ds.MensajeValidacion)

        ' A baja year equal to the row's own year of 2024 makes Valida fail, with a message naming
        ' the ejercicio de baja.
        r.EJERCICIO_BAJA = 2024
        Assert.False(ds.Valida("u1"))
        Assert.Contains("ejercicio de baja", ds.MensajeValidacion)

        r.SetEJERCICIO_BAJANull()
        Assert.True(ds.Valida("u1"))
        ' Una clave descriptiva (tipo 0) pierde mínimo, máximo e importe.
        Assert.True(r.IsMINIMONull AndAlso r.IsMAXIMONull AndAlso r.IsIMPORTENull)
        ' All rows share questionnaire type "CBA", so exactly one type is reported.
        Assert.Equal(1, ds.TiposCuestionario().Count)
    End Sub

    <Fact>
    Public Sub ResultadosDeUnConjuntoSeAnotanYSeLeenPorSuConjunto()
        Dim ds As New DSTResultadoTest
        Dim cjt = ds.GTC_TP_RESULTADO_CONJUNTOS.NewGTC_TP_RESULTADO_CONJUNTOSRow()
        cjt.ID_INST_CUEST = 1 : cjt.ID_CONJUNTO = 7 : cjt.COD_CONJUNTO = "C1" : cjt.SITU = 10 : cjt.ES_DE_REGLAS = -1
        cjt.ES_EXTERNO = 0 : cjt.ACCESO_CONCEPTOS = 0 : cjt.ORDEN_AYUDA_ACTIVA = 0 : cjt.ACCESO_DATOS_EXTERNOS = 0
        ' ORDEN is cleared explicitly so that the null can be checked after the row is added.
        cjt.SetORDENNull()
        ds.GTC_TP_RESULTADO_CONJUNTOS.AddGTC_TP_RESULTADO_CONJUNTOSRow(cjt)
        Dim rr = ds.GTC_TP_RESULTADO_REGRELS.NewGTC_TP_RESULTADO_REGRELSRow()
        rr.ID_INST_CUEST = 1 : rr.ID_CONJUNTO = 7 : rr.ID_REGREL = 3 : rr.COD_REGLARELACION = "R1"
        rr.COD_RESULTADO_TEST = Dominios.ResultadoTest.enumResultadoTest.Incumplida
        ds.GTC_TP_RESULTADO_REGRELS.AddGTC_TP_RESULTADO_REGRELSRow(rr)

        ' The result conjunto is found by its pair (1, 7), and its rules are the rows carrying
        ' that same pair.
        Dim regla = Assert.Single(ds.GTC_TP_RESULTADO_CONJUNTOS.FindByID_INST_CUESTID_CONJUNTO(1, 7).GetGTC_TP_RESULTADO_REGRELSRows())
        Assert.Equal("C1", regla.GTC_TP_RESULTADO_CONJUNTOSRowParent.COD_CONJUNTO)
        Assert.True(regla.IsEXPLICADANull)
        Assert.True(ds.GTC_TP_RESULTADO_CONJUNTOS(0).IsORDENNull)
        ' Una regla de un conjunto que no está en el resultado no se admite.
        rr = ds.GTC_TP_RESULTADO_REGRELS.NewGTC_TP_RESULTADO_REGRELSRow()
        ' ID_CONJUNTO 8 has no result conjunto, so adding this rule breaks the relation and throws
        ' InvalidConstraintException.
        rr.ID_INST_CUEST = 1 : rr.ID_CONJUNTO = 8 : rr.ID_REGREL = 3 : rr.COD_REGLARELACION = "R1" : rr.COD_RESULTADO_TEST = 0
        Assert.Throws(Of InvalidConstraintException)(Sub() ds.GTC_TP_RESULTADO_REGRELS.AddGTC_TP_RESULTADO_REGRELSRow(rr))
    End Sub

End Class
