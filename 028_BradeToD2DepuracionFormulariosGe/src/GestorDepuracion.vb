' Runs validation rule and relation sets over a questionnaire instance and turns the outcome into
' stored and displayable result rows. Each public entry point first gets the questionnaire's
' compiled workflow through ObtenerWorkflowCuestionario. That method returns the workflow held by
' reglas, or on a miss loads the workflow file from the metadata folder, replaces year macros in
' its texts and compiles it. PasarReglasCuestionario activates the chosen sets, evaluates them and
' can write per-set and per-rule result rows into the company's modifiable instance dataset, also
' updating the questionnaire's SITU. DameResultadosTest reads whichever result rows that dataset
' holds and joins them with workflow data into a DSTResultadoTest for display.
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios

Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles

Imports Galvelor.GARRATRA.Trazas.L4N
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones

Imports DSTInstCuestD2 = BradeTo.D2.Comunes.DataSets.DSTInstCuestD2

Public Class GestorDepuracion
    ''' <summary>
    ''' Source of questionnaire formula values and of each company's modifiable instance dataset;
    ''' workflow compilation and every result read or write here go through it.
    ''' </summary>
    Friend vFormulsGlob As FormulsGlob
    '
    Private reglas As ReglasGlob
    '
    Public Sub New(ByVal FormulsGlob As FormulsGlob)
        vFormulsGlob = FormulsGlob
        ' Each manager gets its own ReglasGlob, which hands out compiled workflows to
        ' ObtenerWorkflowCuestionario and which the Inicializar methods reset.
        reglas = New ReglasGlob
    End Sub

    Public ReadOnly Property DameFormulsGlob() As FormulsGlob
        Get
            DameFormulsGlob = vFormulsGlob
        End Get
    End Property
    '
    Public Function ConjuntoCumpleCondicion(ByVal idCuest As InfoCuest, ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean) As Boolean
        ' Getting the workflow may compile it first; the set is then looked up by its code
        ' together with the bEsDeReglas flag.
        Dim cjtReglas As ConjuntoReglas = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
        ' A set with no condition expression counts as met; otherwise only an evaluation result of
        ' Cumplido counts, so any other result, including not evaluated, gives False.
        If cjtReglas.CondicionDelConjunto.DefinicionExpresion = String.Empty Then
            ConjuntoCumpleCondicion = True
        Else
            ConjuntoCumpleCondicion = (cjtReglas.CondicionDelConjunto.ResultadoEvaluacion = eRESULTADO_EVALUACION.Cumplido)
        End If
    End Function
    '
    Public Function DameSitu(ByVal idCuest As InfoCuest, modificable As Boolean) As Integer
        Dim dsInstCuest As DSTInstCuestD2 = Me.DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)
        ' Stays -1 when the questionnaire has no instance row or its SITU is null.
        Dim iSitu As Integer = -1
        ' Lookup uses the full six-part key: company, type, subtype, chart of accounts, metadata
        ' year and quarter.
        Dim rowInstCuest As DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow = dsInstCuest.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, idCuest.COD_EJERCICIO_METADATOS, idCuest.COD_TRIMESTRE)
        If Not rowInstCuest Is Nothing Then
            If Not rowInstCuest.IsSITUNull Then
                iSitu = Convert.ToInt32(rowInstCuest.SITU)
            End If
        End If

        DameSitu = iSitu
    End Function
    '
    Public Function DameResultadosTest(ByVal idCuest As InfoCuest, modificable As Boolean, conjuntosActivos As List(Of String)) As DSTResultadoTest
        Dim dsResult As New DSTResultadoTest

        Dim dsInstCuest As DSTInstCuestD2 = Me.DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)
        ' Result rows from the company's instance dataset are combined with the compiled workflow,
        ' which is built here if it is not yet available.
        dsResult = Me.DameDsResultados(dsInstCuest, idCuest, conjuntosActivos)

        DameResultadosTest = dsResult
    End Function

    '
    Public Sub PasarReglasCuestionario(ByVal idCuest As InfoCuest, ByVal bCompletarResultadosTest As Boolean, ByVal aConjuntos As List(Of String), ByVal guardarCumplidas As Boolean)
        ' The outer trace times the whole run and is closed at the end only when tracing is
        ' enabled for it.
        Dim trz As Traza = Registrador.RegistraInicio(System.Reflection.MethodBase.GetCurrentMethod)
        ' Order matters: get or compile the workflow, set which sets are active, evaluate, then
        ' copy results, since CompletarResultadosTest reads the SITU and evaluation results the
        ' evaluation leaves on each set.
        Dim idWkf As ConjuntosWorkflow = Me.ObtenerWorkflowCuestionario(idCuest)
        Me.ActivarDesactivarConjuntos(idWkf, aConjuntos)
        idWkf.PasarReglasConjuntos()

        ' The second trace times only the result writing and is opened even when
        ' bCompletarResultadosTest is False.
        Dim trz2 As Traza = Registrador.RegistraInicio(System.Reflection.MethodBase.GetCurrentMethod)
        If bCompletarResultadosTest Then
            ' guardarCumplidas decides whether satisfied entries are written too; see
            ' CompletarResultadosConjunto.
            Me.CompletarResultadosTest(idCuest, idWkf, guardarCumplidas)
        End If
        If trz2.SeRegistra Then
            trz2.Mensaje = "<-- Tiempo completar resultados test"
            Registrador.RegistraFin(trz2)
        End If

        If trz.SeRegistra Then
            trz.Mensaje = "<-- Tiempo total. Fin paso reglas: TIPO " & idCuest.COD_TIPO_CUESTIONARIO & ",ID_EMPRESA " & idCuest.COD_ID_EMPRESA & ",EJER " & idCuest.COD_EJERCICIO_METADATOS.ToString & ",TRIM " & idCuest.COD_TRIMESTRE.ToString
            Registrador.RegistraFin(trz)
        End If
    End Sub
    '
    Public Function ObtenerReglaCuestionario(ByVal idCuest As InfoCuest, ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean, ByVal sCodRegla As String) As ReglaRelacion
        Dim cjtReglas As ConjuntoReglas = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
        ' Returns Nothing when the set is not found, otherwise whatever ObtenerReglaCodigo gives
        ' for the rule code.
        If Not cjtReglas Is Nothing Then
            ObtenerReglaCuestionario = cjtReglas.ObtenerReglaCodigo(sCodRegla)
        Else
            ObtenerReglaCuestionario = Nothing
        End If
    End Function
    '
    Public Sub ObtenerExplicacionesReglaCuestionario(ByVal idCuest As InfoCuest, ByVal sCodRelacion As String, ByRef sExplicacionEmpresa As String, ByRef sExplicacionCB As String)
        ' The workflow object fills both ByRef explanation arguments for the given relation code.
        ObtenerWorkflowCuestionario(idCuest).ObtenerExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)
    End Sub
    '
    Public Sub EstablecerExplicacionesCuestionario(ByVal idCuest As InfoCuest, ByVal sCodRelacion As String, ByVal sExplicacionEmpresa As String, ByVal sExplicacionCB As String)
        ' New explanation texts are handed to the workflow object;
        ' HayCambiosExplicacionesPendientes then reports whether such changes are pending there.
        ObtenerWorkflowCuestionario(idCuest).ActualizarExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)
    End Sub
    '
    Public Function HayCambiosExplicacionesPendientes(ByVal idCuest As InfoCuest) As Boolean
        HayCambiosExplicacionesPendientes = ObtenerWorkflowCuestionario(idCuest).HayCambiosExplicacionesPendientes
    End Function

    '
    Public Sub ObtenerNombreConjuntosCuestionario(ByVal idCuest As InfoCuest, ByVal bSoloActivos As Boolean, ByVal aCjtsReglas As List(Of String), ByVal aCjtsRelaciones As List(Of String))
        ' Both output lists are cleared first, so callers receive only the codes found by this
        ' call.
        aCjtsReglas.Clear()
        aCjtsRelaciones.Clear()

        Dim idWkf As ConjuntosWorkflow = ObtenerWorkflowCuestionario(idCuest)
        For Each cjt As ConjuntoReglas In idWkf
            ' With bSoloActivos False every set is listed; otherwise only sets whose
            ' ConjuntoActivado flag is currently set.
            If (Not bSoloActivos) OrElse cjt.ConjuntoActivado Then
                ' Codes are split by kind, rule sets into aCjtsReglas and relation sets into
                ' aCjtsRelaciones, in the workflow's enumeration order.
                If (cjt.datos.bEsDeReglas) Then
                    aCjtsReglas.Add(cjt.datos.sCodConjunto)
                Else
                    aCjtsRelaciones.Add(cjt.datos.sCodConjunto)
                End If
            End If
        Next

    End Sub
    '
    Public Function ObtenerConjuntoCuestionario(ByVal idCuest As InfoCuest, ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean) As ConjuntoReglas
        ' The set is returned as found, so it may be Nothing when the code is absent.
        ObtenerConjuntoCuestionario = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
    End Function

    ''' <summary>
    ''' Sustituye las macros @EJERACT, @EJERANT y @EJERAA por el ejercicio actual / anterior / anterior-anterior.
    ''' </summary>
    Public Function SubstituirMacrosDescripcion(ByVal sDesc As String, ByVal iEjercicio As Integer) As String
        ' Example with iEjercicio 10: "@EJERACT vs @EJERANT" becomes "10 vs 9" and "@EJERAA"
        ' becomes "8". StringBuilder.Replace is case-sensitive and replaces every occurrence.
        Dim sbDescMacrosSust As New System.Text.StringBuilder(sDesc)
        sbDescMacrosSust.Replace("@EJERACT", iEjercicio.ToString)
        sbDescMacrosSust.Replace("@EJERANT", (iEjercicio - 1).ToString)
        sbDescMacrosSust.Replace("@EJERAA", (iEjercicio - 2).ToString)
        SubstituirMacrosDescripcion = sbDescMacrosSust.ToString
    End Function

    ''' <summary>
    ''' Borra las reglas de cache así que desde ahí podremos partir con la validación al llamar a ObtenerWorkflowCuestionario(...)
    ''' </summary>
    ''' <param name="idCuest">El id_cuest en pantalla (debe traer tipo de cuestionario y ejercicio al menos).</param>
    Public Sub InicializarWorkflowsCuestionario(ByVal idCuest As InfoCuest)
        reglas.InicializarWorkflowsCuestionario(idCuest)
    End Sub
    '
    Public Delegate Sub AntesDelTest()
    ''' <summary>
    ''' Borra las reglas de una empresa.
    ''' </summary>
    ''' <param name="sCodEmpresa">El cod empresa de los cuestionarios.</param>
    Public Sub InicializarWorkflowsEmpresa(sCodEmpresa As String)
        reglas.InicializarWorkflowsEmpresa(sCodEmpresa)
    End Sub
    '
    Private Function ObtenerWorkflowCuestionario(ByVal idCuest As InfoCuest) As ConjuntosWorkflow
        ' This first trace covers only finding the questionnaire's formula values.
        Dim trz As Traza = Registrador.RegistraInicio(System.Reflection.MethodBase.GetCurrentMethod)
        Dim vFormulValor As FormulValor = vFormulsGlob.DameFormulValor(idCuest)
        ' Without formula values no workflow can be compiled, so the call fails before the cache
        ' is consulted.
        If vFormulValor Is Nothing Then
            Throw New Exception("No es posible encontrar la información del cuestionario especificado para depurar")
        End If
        trz.Mensaje = "<-- Tiempo obtener cuestionario cache"
        Registrador.RegistraFin(trz)

        Dim wkf As ConjuntosWorkflow
        Dim trz2 As Traza = Registrador.RegistraInicio(System.Reflection.MethodBase.GetCurrentMethod)
        ' A workflow already held by reglas is returned as is; the file is read and compiled only
        ' on a miss.
        wkf = reglas.ObtenerWorkflowCuestionario(idCuest)
        If wkf Is Nothing Then
            Dim sCarpetaMD As String = String.Empty
            ' A version key can name a subfolder of the year's metadata folder; it is used only
            ' when that folder exists on disk, otherwise the year folder is kept.
            If idCuest.CLAVE_VERSION IsNot Nothing Then
                sCarpetaMD = idCuest.CLAVE_VERSION.Datos.VersionMetadatos
            End If
            Dim strPathMetadatos As String = Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS)
            If sCarpetaMD <> String.Empty Then
                If IO.Directory.Exists(strPathMetadatos & "\" & sCarpetaMD) Then
                    strPathMetadatos = strPathMetadatos & "\" & sCarpetaMD
                End If
            End If
            ' The file name is built from the questionnaire type, subtype and metadata year. For
            ' type T, subtype S and year E it is "<metadata path>\Workflow_T_S_E.alviLia".
            Dim dsWkf As DSTWorkflowDepuracion = CacheWorkflow.DameWorkflow(strPathMetadatos & "\Workflow_" & idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO & "_" & idCuest.COD_EJERCICIO_METADATOS.ToString & ".alviLia")
            ' The workflow file must hold exactly one workflow row; none or several raise an
            ' exception whose message appends the type and year.
            If dsWkf Is Nothing OrElse dsWkf.GTC_T_WORKFLOWS.Rows.Count < 1 Then
                Throw New Exception("No se ha pasado ningún workflow. " & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO_METADATOS.ToString)

            ElseIf dsWkf.GTC_T_WORKFLOWS.Rows.Count > 1 Then
                Throw New Exception("Se ha pasado más de un workflow." & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO_METADATOS.ToString)
            End If

            ' Macros are replaced in the loaded dataset before compiling, so descriptions passed
            ' to CargarReglasCuestionarioDS already show concrete years.
            SustituirMacrosEjercicios(dsWkf, idCuest.COD_EJERCICIO_METADATOS)

            ' Compilation receives the company's modifiable instance dataset together with the
            ' formula values and the workflow dataset.
            Dim dstInstCuest As DSTInstCuestD2 = Me.vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)

            wkf = reglas.CargarReglasCuestionarioDS(idCuest, vFormulValor, dstInstCuest, dsWkf)

            trz2.Mensaje = "<-- Tiempo compilar workflow"
            Registrador.RegistraFin(trz2)

        Else
            trz2.Mensaje = "<-- Tiempo obtener workflow ya existente"
            Registrador.RegistraFin(trz2)
        End If

        ObtenerWorkflowCuestionario = wkf
    End Function
    '
    Private Sub ActivarDesactivarConjuntos(ByVal cjtWkf As ConjuntosWorkflow, ByVal aConjuntos As List(Of String))
        For Each cjt As ConjuntoReglas In cjtWkf
            ' Rule sets stay active whatever the list holds; a Nothing list activates every set,
            ' while an empty list deactivates every relation set. Example: with list {"A"},
            ' relation set A is active and relation set B is not.
            cjt.ConjuntoActivado = (aConjuntos Is Nothing) OrElse cjt.datos.bEsDeReglas OrElse aConjuntos.Contains(cjt.datos.sCodConjunto)
        Next
    End Sub
    '
    Private Sub CompletarResultadosTest(ByVal idCuest As InfoCuest, ByVal idWkf As ConjuntosWorkflow, ByVal guardarCumplidas As Boolean)
        ' Lowest SITU among relation sets that have one; -1 means none seen yet.
        Dim iSituMin As Integer = -1
        Dim iEstadoDef As Integer

        Dim ConjuntosRules As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow

        ' Results go into the same modifiable dataset that DameResultadosTest later reads.
        Dim dsInstCuest As DSTInstCuestD2 = Me.vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)

        'Primero vaciamos la tabla de los resultados de los conjuntos
        Dim filasABorrar As New List(Of DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow)
        ' Matching rows are collected first and deleted after the loop, because deleting inside
        ' this For Each would change the Rows collection being enumerated.
        For Each fila As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow In dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Rows
            ' Reading columns of a row in Deleted state throws, so such rows are skipped.
            If fila.RowState <> DataRowState.Deleted Then
                If (fila.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA AndAlso
                     fila.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO AndAlso
                     fila.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO AndAlso
                     fila.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE AndAlso
                     fila.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS AndAlso
                     fila.COD_TRIMESTRE = idCuest.COD_TRIMESTRE) Then
                    filasABorrar.Add(fila)
                End If
            End If
        Next
        For Each fila As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow In filasABorrar
            ' Delete removes rows added since the last AcceptChanges outright and marks the others
            ' as Deleted until changes are accepted.
            fila.Delete()
        Next

        'ahora ponemos los valores que nos interesan
        For Each cjt As ConjuntoReglas In idWkf
            ' A SITU of -1 is treated as no state: such a relation set is left out of the minimum
            ' and gets no detail rows.
            iEstadoDef = cjt.SITU

            ' One summary row is added per set, for rule and relation sets alike and whatever its
            ' SITU.
            ConjuntosRules = dsInstCuest.CDROM_RESULTADO_CONJUNTOS.NewCDROM_RESULTADO_CONJUNTOSRow

            ConjuntosRules.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            ConjuntosRules.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            ConjuntosRules.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            ConjuntosRules.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            ConjuntosRules.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
            ConjuntosRules.COD_TRIMESTRE = idCuest.COD_TRIMESTRE

            ConjuntosRules.ID_CONJUNTO = cjt.datos.iIdConjunto
            ' CDec of a Boolean stores -1 for True and 0 for False; LlenaResultadoConjuntos reads
            ' it back with Convert.ToBoolean.
            ConjuntosRules.ES_DE_REGLAS = CDec(cjt.datos.bEsDeReglas)
            ConjuntosRules.COD_CONJUNTO = cjt.datos.sCodConjunto
            ConjuntosRules.SITU = iEstadoDef
            '
            dsInstCuest.CDROM_RESULTADO_CONJUNTOS.AddCDROM_RESULTADO_CONJUNTOSRow(ConjuntosRules)

            ' Only relation sets feed the minimum. Example: relation sets with SITU 3, -1 and 2
            ' plus a rule set with 1 give iSituMin 2.
            If Not cjt.datos.bEsDeReglas AndAlso iEstadoDef <> -1 Then
                If iEstadoDef < iSituMin OrElse iSituMin = -1 Then
                    iSituMin = iEstadoDef
                End If
            End If

            ' Rule sets always get their detail rows; relation sets only when their SITU is not
            ' -1.
            If cjt.datos.bEsDeReglas OrElse iEstadoDef <> -1 Then
                Me.CompletarResultadosConjunto(idCuest, cjt, dsInstCuest, guardarCumplidas)
            End If
        Next

        ' The questionnaire row takes the minimum relation-set SITU, or null when no relation set
        ' had one; without an instance row nothing is updated.
        Dim CuestionarioUso As DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow = dsInstCuest.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE,
                                                      idCuest.COD_EJERCICIO_METADATOS, idCuest.COD_TRIMESTRE)

        If Not CuestionarioUso Is Nothing Then
            If iSituMin <> -1 Then
                CuestionarioUso.SITU = iSituMin
            Else
                CuestionarioUso.SetSITUNull()
            End If

        End If

    End Sub
    '
    Private Sub CompletarResultadosConjunto(ByVal idCuest As InfoCuest, ByVal cjt As ConjuntoReglas, ByVal dsResultadosTest As DSTInstCuestD2, ByVal guardarCumplidas As Boolean)
        Dim regel As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow  'fila de tabla a la que se meten los resultados
        Dim objConjuntoWorkflowRegla As ReglaRelacion
        Dim resultado As eRESULTADO_EVALUACION
        Dim codResultado As Dominios.ResultadoTest.enumResultadoTest
        ' Each rule or relation of the set is mapped to a test result code and, depending on the
        ' set's kind and guardarCumplidas, written as a detail row keyed by the questionnaire and
        ' the set's id.
        Dim bEsDeReglas As Boolean = cjt.datos.bEsDeReglas
        For Each objConjuntoWorkflowRegla In cjt
            resultado = objConjuntoWorkflowRegla.ResultadoEvaluacion
            Dim mete As Boolean = True

            ' Cumplido gives Cumplida; Incumplido gives Cumplida in a rule set but Incumplida in a
            ' relation set; both not-evaluated states give NoEvaluada; NoEvaluable writes nothing.
            Select Case resultado
                Case eRESULTADO_EVALUACION.Cumplido
                    codResultado = ResultadoTest.enumResultadoTest.Cumplida
                Case eRESULTADO_EVALUACION.Incumplido
                    If bEsDeReglas Then
                        codResultado = ResultadoTest.enumResultadoTest.Cumplida
                    Else
                        codResultado = ResultadoTest.enumResultadoTest.Incumplida
                    End If
                Case eRESULTADO_EVALUACION.ObligatorioNoEvaluado
                    codResultado = ResultadoTest.enumResultadoTest.NoEvaluada
                Case eRESULTADO_EVALUACION.NoEvaluado
                    codResultado = ResultadoTest.enumResultadoTest.NoEvaluada
                Case eRESULTADO_EVALUACION.NoEvaluable
                    mete = False
            End Select

            If mete Then
                ' Without guardarCumplidas, rule sets keep only NoEvaluada rows and relation sets
                ' keep everything except Cumplida. Example: an unmet relation becomes Incumplida
                ' and is written, while an unmet rule becomes Cumplida and is dropped.
                If guardarCumplidas OrElse
                    (bEsDeReglas AndAlso codResultado = ResultadoTest.enumResultadoTest.NoEvaluada) OrElse
                    (Not bEsDeReglas AndAlso codResultado <> ResultadoTest.enumResultadoTest.Cumplida) Then

                    regel = dsResultadosTest.CDROM_RESULTADO_REGRELS.NewCDROM_RESULTADO_REGRELSRow
                    regel.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
                    regel.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
                    regel.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
                    regel.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
                    regel.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
                    regel.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
                    regel.COD_REGLARELACION = objConjuntoWorkflowRegla.datos.sCodigoReglaRel
                    regel.ID_REGREL = objConjuntoWorkflowRegla.datos.lIdRegRel
                    ' LlenaResultadoConjuntos later counts these rows per set through the dataset
                    ' relation from the set row.
                    regel.ID_CONJUNTO = cjt.datos.iIdConjunto
                    regel.COD_RESULTADO_TEST = codResultado
                    '
                    dsResultadosTest.CDROM_RESULTADO_REGRELS.AddCDROM_RESULTADO_REGRELSRow(regel)
                End If
            End If
        Next
    End Sub
    '
    ''' <summary>
    ''' Sustituye en el workflow las macros @EJERACT, @EJERANT y @EJERAA por el ejercicio actual / anterior / anterior-anterior.
    ''' </summary>
    Private Sub SustituirMacrosEjercicios(ByVal dsWkf As DSTWorkflowDepuracion, ByVal iEjercicio As Integer)
        ' Every non-null description column of each rule/relation row is rewritten; null columns
        ' stay null.
        For Each rowRRel As DSTWorkflowDepuracion.GTC_T_REGLASRELACIONESRow In dsWkf.GTC_T_REGLASRELACIONES.Rows
            If Not rowRRel.IsDESC_AYUDA_DEPURACIONNull Then
                rowRRel.DESC_AYUDA_DEPURACION = Me.SubstituirMacrosDescripcion(rowRRel.DESC_AYUDA_DEPURACION, iEjercicio)
            End If
            If Not rowRRel.IsDESC_AYUDA_DEPURACION2Null Then
                rowRRel.DESC_AYUDA_DEPURACION2 = Me.SubstituirMacrosDescripcion(rowRRel.DESC_AYUDA_DEPURACION2, iEjercicio)
            End If
            If Not rowRRel.IsDESC_CONCEPTONull Then
                rowRRel.DESC_CONCEPTO = Me.SubstituirMacrosDescripcion(rowRRel.DESC_CONCEPTO, iEjercicio)
            End If
            If Not rowRRel.IsDESC_CONCEPTO2Null Then
                rowRRel.DESC_CONCEPTO2 = Me.SubstituirMacrosDescripcion(rowRRel.DESC_CONCEPTO2, iEjercicio)
            End If
            If Not rowRRel.IsDESC_FORMULANull Then
                rowRRel.DESC_FORMULA = Me.SubstituirMacrosDescripcion(rowRRel.DESC_FORMULA, iEjercicio)
            End If
            If Not rowRRel.IsDESC_FORMULA2Null Then
                rowRRel.DESC_FORMULA2 = Me.SubstituirMacrosDescripcion(rowRRel.DESC_FORMULA2, iEjercicio)
            End If
            If Not rowRRel.IsDESC_REGLARELACIONNull Then
                rowRRel.DESC_REGLARELACION = Me.SubstituirMacrosDescripcion(rowRRel.DESC_REGLARELACION, iEjercicio)
            End If
        Next
        ' Condition descriptions get the same year substitution.
        For Each rowCnd As DSTWorkflowDepuracion.GTC_T_CONDICIONESRow In dsWkf.GTC_T_CONDICIONES.Rows
            If Not rowCnd.IsDESC_CONDICIONNull Then
                rowCnd.DESC_CONDICION = Me.SubstituirMacrosDescripcion(rowCnd.DESC_CONDICION, iEjercicio)
            End If
        Next
    End Sub
    '
    Private Function DameDsInstCuestEmpresa(ByVal codEmpresa As String, modificable As Boolean) As DSTInstCuestD2
        Return Me.vFormulsGlob.DameDsCuestionariosModificables(codEmpresa)
    End Function
    '
    Private Function DameDsResultados(ByVal dsInstCuest As DSTInstCuestD2, ByVal idCuest As InfoCuest, conjuntosActivos As List(Of String)) As DSTResultadoTest
        Dim dsResulRegRel As New DSTResultadoTest
        ' Si no hay relaciones devuelve un ds sin ninguna fila
        Dim cjtWkf As ConjuntosWorkflow = ObtenerWorkflowCuestionario(idCuest)
        '
        dsResulRegRel.GTC_TP_RESULTADO_CONJUNTOS.BeginLoadData()
        ' BeginLoadData pauses notifications, index upkeep and constraint checks on both tables
        ' while rows are added; EndLoadData below restores them and checks constraints at that
        ' point.
        dsResulRegRel.GTC_TP_RESULTADO_REGRELS.BeginLoadData()

        ' Set rows are filled before rule rows; both read the same instance dataset and workflow.
        Me.LlenaResultadoConjuntos(idCuest, dsInstCuest, dsResulRegRel, cjtWkf, conjuntosActivos)
        Me.LlenaResultadoRegrels(idCuest, dsInstCuest, dsResulRegRel, cjtWkf, conjuntosActivos)

        dsResulRegRel.GTC_TP_RESULTADO_CONJUNTOS.EndLoadData()
        dsResulRegRel.GTC_TP_RESULTADO_REGRELS.EndLoadData()

        '
        DameDsResultados = dsResulRegRel
    End Function

    '
    Private Sub LlenaResultadoConjuntos(ByVal idInstCuest As InfoCuest, ByVal dsInstCuest As DSTInstCuestD2, ByVal dsResultado As DSTResultadoTest, ByVal cjtWkf As ConjuntosWorkflow, conjuntosActivos As List(Of String))
        ' Copies each set summary row of this questionnaire into the display table and enriches it
        ' with flags, condition and order from the workflow set with the same id.
        Dim rowResul As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow
        Dim cjtInst As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow
        Dim cjtWkfVal As ConjuntoReglas
        For Each rowCjt As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow In dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Rows
            cjtInst = rowCjt
            ' Deleted rows cannot be read, so they are skipped.
            If cjtInst.RowState <> DataRowState.Deleted Then
                If idInstCuest.COD_ID_EMPRESA = cjtInst.COD_ID_EMPRESA AndAlso
                    idInstCuest.COD_TIPO_CUESTIONARIO = cjtInst.COD_TIPO_CUESTIONARIO AndAlso
                    idInstCuest.COD_SUBTIPO_CUESTIONARIO = cjtInst.COD_SUBTIPO_CUESTIONARIO AndAlso
                    idInstCuest.COD_PLAN_CONTABLE = cjtInst.COD_PLAN_CONTABLE AndAlso
                    idInstCuest.COD_EJERCICIO_METADATOS = cjtInst.COD_EJERCICIO AndAlso
                    idInstCuest.COD_TRIMESTRE = cjtInst.COD_TRIMESTRE Then
                    rowResul = dsResultado.GTC_TP_RESULTADO_CONJUNTOS.NewGTC_TP_RESULTADO_CONJUNTOSRow
                    rowResul.ID_INST_CUEST = 1
                    rowResul.ID_CONJUNTO = cjtInst.ID_CONJUNTO
                    rowResul.COD_CONJUNTO = cjtInst.COD_CONJUNTO
                    rowResul.SITU = cjtInst.SITU

                    rowResul.ES_DE_REGLAS = cjtInst.ES_DE_REGLAS
                    ' The workflow set is matched by numeric id, not by code.
                    cjtWkfVal = cjtWkf.ObtenerConjuntoId(CLng(cjtInst.ID_CONJUNTO))
                    ' With no matching workflow set all flags are 0, both condition fields are
                    ' null and the copied SITU is overwritten with 0.
                    If cjtWkfVal Is Nothing Then
                        rowResul.ES_OBLIGATORIO = 0
                        rowResul.ES_EXTERNO = 0
                        rowResul.ACCESO_CONCEPTOS = 0
                        rowResul.ORDEN_AYUDA_ACTIVA = 0
                        rowResul.ACCESO_DATOS_EXTERNOS = 0
                        rowResul.SetEXPRESION_CONDICIONNull()
                        rowResul.SetDESC_CONDICIONNull()
                        rowResul.SITU = 0
                    Else
                        ' Booleans are stored as -1 for True and 0 for False; empty condition
                        ' strings are stored as null.
                        If cjtWkfVal.datos.bEsObligatorio Then rowResul.ES_OBLIGATORIO = -1 Else rowResul.ES_OBLIGATORIO = 0
                        If cjtWkfVal.datos.bEsExterno Then rowResul.ES_EXTERNO = -1 Else rowResul.ES_EXTERNO = 0
                        If cjtWkfVal.datos.bAccesoConceptos Then rowResul.ACCESO_CONCEPTOS = -1 Else rowResul.ACCESO_CONCEPTOS = 0
                        rowResul.ORDEN_AYUDA_ACTIVA = 2
                        If cjtWkfVal.datos.bAccesoDatosExternos Then rowResul.ACCESO_DATOS_EXTERNOS = -1 Else rowResul.ACCESO_DATOS_EXTERNOS = 0
                        If cjtWkfVal.datos.sExpresionCondicion = String.Empty Then rowResul.SetEXPRESION_CONDICIONNull() Else rowResul.EXPRESION_CONDICION = cjtWkfVal.datos.sExpresionCondicion
                        If cjtWkfVal.datos.sDescCondicion = String.Empty Then rowResul.SetDESC_CONDICIONNull() Else rowResul.DESC_CONDICION = cjtWkfVal.datos.sDescCondicion
                    End If
                    ' ORDEN stays null when there is no workflow set or its order is negative.
                    If cjtWkfVal IsNot Nothing AndAlso cjtWkfVal.datos.iOrden >= 0 Then rowResul.ORDEN = CDec(cjtWkfVal.datos.iOrden) Else rowResul.SetORDENNull()
                    Dim nIncumplidas As Integer = 0
                    Dim nNoEvaluadas As Integer = 0
                    ' Detail rows are reached through the dataset relation from this set row, so
                    ' only rows linked to it are counted; codes other than the two counted ones
                    ' are ignored.
                    Dim regels() As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow = cjtInst.GetCDROM_RESULTADO_REGRELSRows
                    For Each regel As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow In regels
                        If regel.COD_RESULTADO_TEST = 1 Then
                            ' Incumplidas
                            nIncumplidas += 1
                        ElseIf regel.COD_RESULTADO_TEST = 0 Then
                            ' NoEvaluadas
                            nNoEvaluadas += 1
                        End If
                    Next
                    rowResul.REGLAS_INCUMPLIDAS = nIncumplidas
                    rowResul.REGLAS_NO_EVALUADAS = nNoEvaluadas
                    '
                    dsResultado.GTC_TP_RESULTADO_CONJUNTOS.AddGTC_TP_RESULTADO_CONJUNTOSRow(rowResul)
                End If
            End If
        Next

        ' Rule sets are always active; with an empty conjuntosActivos every set is active;
        ' otherwise a relation set is active only if its code is listed. Example: list {"B"} marks
        ' relation set B active and relation set A inactive.
        For Each ob As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In dsResultado.GTC_TP_RESULTADO_CONJUNTOS.Rows
            ob.ACTIVO = False
            If Convert.ToBoolean(ob.ES_DE_REGLAS) Then
                ob.ACTIVO = True
            ElseIf conjuntosActivos.Count = 0 Then
                ob.ACTIVO = True
            ElseIf conjuntosActivos.Contains(ob.COD_CONJUNTO) Then
                ob.ACTIVO = True
            End If
        Next
    End Sub
    '
    Private Sub LlenaResultadoRegrels(ByVal idInstCuest As InfoCuest, ByVal dsInstCuest As DSTInstCuestD2, ByVal dsResultado As DSTResultadoTest, ByVal cjtWkf As ConjuntosWorkflow, conjuntosActivos As List(Of String))
        ' Copies each rule/relation result row of this questionnaire into the display table,
        ' adding whether it has an explanation and its order, SITU and description from the
        ' compiled workflow.
        Dim rowResul As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow
        Dim objRowExplic As DSTInstCuestD2.CDROM_EXPLICACION_RELACIONESRow
        Dim cjtWkfVal As ConjuntoReglas
        Dim objConjuntoWorkflowRegla As ReglaRelacion
        ' Recorremos los resultados de reglas y relaciones del cuestionario
        For Each rowRegl As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow In dsInstCuest.CDROM_RESULTADO_REGRELS.Rows
            If rowRegl.RowState <> DataRowState.Deleted Then
                If idInstCuest.COD_ID_EMPRESA = rowRegl.COD_ID_EMPRESA AndAlso
                    idInstCuest.COD_TIPO_CUESTIONARIO = rowRegl.COD_TIPO_CUESTIONARIO AndAlso
                    idInstCuest.COD_SUBTIPO_CUESTIONARIO = rowRegl.COD_SUBTIPO_CUESTIONARIO AndAlso
                    idInstCuest.COD_PLAN_CONTABLE = rowRegl.COD_PLAN_CONTABLE AndAlso
                    idInstCuest.COD_EJERCICIO_METADATOS = rowRegl.COD_EJERCICIO AndAlso
                    idInstCuest.COD_TRIMESTRE = rowRegl.COD_TRIMESTRE Then

                    rowResul = dsResultado.GTC_TP_RESULTADO_REGRELS.NewGTC_TP_RESULTADO_REGRELSRow
                    rowResul.ID_INST_CUEST = 1
                    rowResul.ID_CONJUNTO = rowRegl.ID_CONJUNTO
                    rowResul.ID_REGREL = rowRegl.ID_REGREL
                    rowResul.COD_RESULTADO_TEST = rowRegl.COD_RESULTADO_TEST
                    rowResul.COD_REGLARELACION = rowRegl.COD_REGLARELACION

                    ' Explanations are found by the questionnaire key plus the rule/relation code.
                    objRowExplic = dsInstCuest.CDROM_EXPLICACION_RELACIONES.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(idInstCuest.COD_ID_EMPRESA, idInstCuest.COD_TIPO_CUESTIONARIO, idInstCuest.COD_SUBTIPO_CUESTIONARIO, idInstCuest.COD_PLAN_CONTABLE, idInstCuest.COD_EJERCICIO_METADATOS, idInstCuest.COD_TRIMESTRE, rowRegl.COD_REGLARELACION)
                    If Not objRowExplic Is Nothing Then
                        ' -1 marks an explanation row with at least one of its two texts present;
                        ' with no explanation row EXPLICADA is 0.
                        If Not objRowExplic.IsEXPLICACION_CBNull OrElse Not objRowExplic.IsEXPLICACION_EMPRESANull Then
                            rowResul.EXPLICADA = -1
                        End If
                    Else
                        rowResul.EXPLICADA = 0
                    End If

                    'Cogemos el conjunto con id del workflow
                    cjtWkfVal = cjtWkf.ObtenerConjuntoId(CLng(rowRegl.ID_CONJUNTO))
                    ' When the set id or rule code is not in the workflow, ORDEN, SITU and the
                    ' description keep the new row's values.
                    If Not cjtWkfVal Is Nothing Then
                        'Obtenemos la regla
                        objConjuntoWorkflowRegla = cjtWkfVal.ObtenerReglaCodigo(rowRegl.COD_REGLARELACION)
                        If Not objConjuntoWorkflowRegla Is Nothing Then
                            ' Rule sets supply an order; relation sets supply a SITU instead.
                            If cjtWkfVal.datos.bEsDeReglas Then
                                rowResul.ORDEN = objConjuntoWorkflowRegla.datos.iOrden
                            Else
                                rowResul.SITU = objConjuntoWorkflowRegla.datos.iSITU
                            End If
                            ' bAyudasDefecto chooses which concept text comes first: sDescConcepto
                            ' then sDescConcepto2 when set, the reverse when not; an empty text
                            ' falls through to the other.
                            If cjtWkfVal.datos.bAyudasDefecto Then
                                If objConjuntoWorkflowRegla.datos.sDescConcepto <> String.Empty Then
                                    rowResul.DESC_REGLARELACION = objConjuntoWorkflowRegla.datos.sDescConcepto
                                ElseIf (objConjuntoWorkflowRegla.datos.sDescConcepto2 <> String.Empty) Then
                                    rowResul.DESC_REGLARELACION = objConjuntoWorkflowRegla.datos.sDescConcepto2
                                End If
                            Else
                                If objConjuntoWorkflowRegla.datos.sDescConcepto2 <> String.Empty Then
                                    rowResul.DESC_REGLARELACION = objConjuntoWorkflowRegla.datos.sDescConcepto2
                                ElseIf (objConjuntoWorkflowRegla.datos.sDescConcepto <> String.Empty) Then
                                    rowResul.DESC_REGLARELACION = objConjuntoWorkflowRegla.datos.sDescConcepto
                                End If
                            End If
                            ' If neither concept text filled the description, the debugging help
                            ' text is used.
                            If (rowResul.IsDESC_REGLARELACIONNull AndAlso objConjuntoWorkflowRegla.datos.sAyudaDepuracion <> String.Empty) Then
                                rowResul.DESC_REGLARELACION = objConjuntoWorkflowRegla.datos.sAyudaDepuracion
                            End If
                        End If
                    End If

                    ' Whatever description was chosen is shown in upper case.
                    If Not rowResul.IsDESC_REGLARELACIONNull() Then
                        rowResul.DESC_REGLARELACION = rowResul.DESC_REGLARELACION.ToUpper()
                    End If

                    dsResultado.GTC_TP_RESULTADO_REGRELS.AddGTC_TP_RESULTADO_REGRELSRow(rowResul)
                End If
            End If
        Next
    End Sub
End Class
