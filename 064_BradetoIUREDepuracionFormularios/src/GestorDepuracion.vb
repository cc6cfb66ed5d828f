' Runs the debugging rules and relations of one questionnaire instance and turns their outcomes
' into stored result rows. Every public operation that takes an InfoCuest first gets the compiled
' workflow through ObtenerWorkflowCuestionario. That method either reuses one held by the
' ReglasGlob field, or loads the workflow dataset, resolves its @EJER macros and compiles it
' against the company's instance data from FormulsGlob. PasarReglasCuestionario activates the
' chosen sets and evaluates them. On request, it also rewrites the per-set and per-rule
' CDROM_RESULTADO rows and the SITU of the instance row. DameResultadosTest later reads those
' stored rows into a new DSTResultadoTest, adding set flags, ordering, descriptions and
' explanation state, so it reflects the last completed run.
Imports System.Text
Imports BradeTo.D2.Depuracion.Interfaz
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports Bradeto.IURE.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas
Imports Bradeto.IURE.Utiles
Imports Galvelor.GARRATRA.Trazas.L4N
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom


''' <summary>
''' Holds the FormulsGlob that supplies questionnaire values and the company instance dataset, and
''' the ReglasGlob that holds compiled workflows; every method below works through these two fields.
''' </summary>
Public Class GestorDepuracion


    ''' <summary>
    ''' Source of the FormulValor each workflow is compiled with and of the company dataset where
    ''' result rows are written and later read back.
    ''' </summary>
    Friend vFormulsGlob As FormulsGlob
    ''' <summary>
    ''' Created once in the constructor, so every call on the same GestorDepuracion asks the same
    ''' ReglasGlob for workflows.
    ''' </summary>
    Private reglas As ReglasGlob

    Public Sub New(ByVal FormulsGlob As FormulsGlob)
        Me.vFormulsGlob = FormulsGlob
        reglas = New ReglasGlob()
    End Sub

    ''' <summary>
    ''' Para poder acceder a los metodos de FormulsGlob
    ''' </summary>
    Public ReadOnly Property DameFormulsGlob() As FormulsGlob
        Get
            Return vFormulsGlob
        End Get
    End Property

    ''' <summary>
    ''' A set whose condition definition is empty counts as met. Otherwise it is met only when the
    ''' condition's ResultadoEvaluacion is VERDADERO, so FALSO, errors and missing variables all
    ''' give False. The CType casts throw if the condition is not an ExpresionEvaluable.
    ''' </summary>
    Public Function ConjuntoCumpleCondicion(ByVal idCuest As InfoCuest, ByVal sCodConjunto As String, _
                                                ByVal bEsDeReglas As Boolean) As Boolean
        Dim cjtCumpleCondicion As Boolean
        Dim cjtReglas As ConjuntoReglas

        cjtReglas = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
        If CType(cjtReglas.CondicionDelConjunto, ExpresionEvaluable).DefinicionExpresion = String.Empty Then
            cjtCumpleCondicion = True
        Else
            cjtCumpleCondicion = (CType(cjtReglas.CondicionDelConjunto, ExpresionEvaluable).ResultadoEvaluacion = eRESULTADO_EVALUACION.VERDADERO)
        End If

        Return cjtCumpleCondicion
    End Function

    ''' <summary>
    ''' Returns the SITU of the instance row keyed by the six InfoCuest codes, or -1 when that row
    ''' is missing or its SITU is null. CompletarResultadosTest stores null when no relation set
    ''' produced a SITU, so that case also reads back as -1.
    ''' </summary>
    Public Function DameSitu(ByVal idCuest As InfoCuest, ByVal modificable As Boolean) As Integer
        Dim iSitu As Integer
        Dim dsInstCuestEmpresa As DSTInstCuestD2
        Dim rowInstCuest As DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow

        dsInstCuestEmpresa = DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)
        ' The COD_EJERCICIO key column is matched with COD_EJERCICIO_METADATOS, as in every lookup
        ' and every row written in this class.
        rowInstCuest = dsInstCuestEmpresa.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE( _
                                                                idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, _
                                                                idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, _
                                                                idCuest.COD_EJERCICIO_METADATOS, idCuest.COD_TRIMESTRE)
        If Not (rowInstCuest Is Nothing) AndAlso Not (rowInstCuest.IsSITUNull) Then
            iSitu = Convert.ToInt32(rowInstCuest.SITU)
        Else
            iSitu = -1
        End If
        Return iSitu
    End Function

    ''' <summary>
    ''' Builds the result from rows already stored in the company dataset rather than re-evaluating,
    ''' so it shows what the last PasarReglasCuestionario run with bCompletarResultadosTest stored.
    ''' conjuntosActivos only decides the ACTIVO column and must not be Nothing.
    ''' </summary>
    Public Function DameResultadosTest( _
                            ByVal idCuest As InfoCuest, _
                            ByVal modificable As Boolean, _
                            ByVal conjuntosActivos As List(Of String) _
                        ) As DSTResultadoTest
        Dim dsResultados As New DSTResultadoTest
        Dim dsInstCuestEmpresa As DSTInstCuestD2

        dsInstCuestEmpresa = DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)
        dsResultados = DameDsResultados(dsInstCuestEmpresa, idCuest, conjuntosActivos)

        Return dsResultados
    End Function


    ''' <summary>
    ''' aConjuntos picks which relation sets take part, Nothing meaning all; rule sets always run.
    ''' With bCompletarResultadosTest the outcome replaces this instance's stored set rows, and
    ''' guardarCumplidas widens which per-rule rows are written.
    ''' </summary>
    Public Sub PasarReglasCuestionario( _
                        ByVal idCuest As InfoCuest, _
                        ByVal bCompletarResultadosTest As Boolean, _
                        ByVal aConjuntos As List(Of String), _
                        ByVal guardarCumplidas As Boolean _
                    )
        Dim t1 As Traza
        Dim cjtWkf As ConjuntosWorkflow
        Dim tParcial As Traza

        ' Trace for the whole run; it is closed, with a message naming tipo, company, ejercicio
        ' and trimestre, only when SeRegistra is set.
        t1 = Registrador.RegistraInicio(Reflection.MethodBase.GetCurrentMethod)

        cjtWkf = ObtenerWorkflowCuestionario(idCuest)

        ' Flags are set before PasarReglasConjuntos so evaluation works on the current selection;
        ' CompletarResultadosTest then reads the SITU and ResultadoEvaluacion left on each set and
        ' rule.
        ActivarDesactivarConjuntos(cjtWkf, aConjuntos)
        cjtWkf.PasarReglasConjuntos()

        ' Started after evaluation, so this trace times only the result completion step.
        tParcial = Registrador.RegistraInicio(Reflection.MethodBase.GetCurrentMethod)
        If (bCompletarResultadosTest) Then
            CompletarResultadosTest(idCuest, cjtWkf, guardarCumplidas)
        End If

        If (tParcial.SeRegistra) Then
            tParcial.Mensaje = "<-- Tiempo completar resultados test"
            Registrador.RegistraFin(tParcial)
        End If

        If (t1.SeRegistra) Then
            t1.Mensaje = "<-- Tiempo total. Fin paso reglas: TIPO " + idCuest.COD_TIPO_CUESTIONARIO + _
                ",ID_EMPRESA " + idCuest.COD_ID_EMPRESA + _
                ",EJER " + idCuest.COD_EJERCICIO_METADATOS.ToString + _
                ",TRIM " + idCuest.COD_TRIMESTRE.ToString
            Registrador.RegistraFin(t1)
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing when no set matches sCodConjunto for the given kind, instead of failing on
    ''' the missing set.
    ''' </summary>
    Public Function ObtenerReglaCuestionario( _
                        ByVal idCuest As InfoCuest, _
                        ByVal sCodConjunto As String, _
                        ByVal bEsDeReglas As Boolean, _
                        ByVal sCodRegla As String _
                    ) As ReglaRelacion
        Dim reglaRel As ReglaRelacion
        Dim cjtReglas As ConjuntoReglas

        cjtReglas = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
        If Not (cjtReglas Is Nothing) Then
            reglaRel = cjtReglas.ObtenerReglaCodigo(sCodRegla)
        Else
            reglaRel = Nothing
        End If

        Return reglaRel
    End Function

    ''' <summary>
    ''' The explanation methods here and below act on the workflow object returned for idCuest, not
    ''' on the instance dataset; both texts come back through the ByRef arguments.
    ''' </summary>
    Public Sub ObtenerExplicacionesReglaCuestionario( _
                            ByVal idCuest As InfoCuest, _
                            ByVal sCodRelacion As String, _
                            ByRef sExplicacionEmpresa As String, _
                            ByRef sExplicacionCB As String _
                        )
        ObtenerWorkflowCuestionario(idCuest).ObtenerExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)
    End Sub

    Public Sub EstablecerExplicacionesCuestionario( _
                            ByVal idCuest As InfoCuest, _
                            ByVal sCodRelacion As String, _
                            ByVal sExplicacionEmpresa As String, _
                            ByVal sExplicacionCB As String _
                        )
        ObtenerWorkflowCuestionario(idCuest).ActualizarExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)
    End Sub

    Public Function HayCambiosExplicacionesPendientes(ByVal idCuest As InfoCuest) As Boolean
        Return ObtenerWorkflowCuestionario(idCuest).HayCambiosExplicacionesPendientes
    End Function

    ''' <summary>
    ''' Both caller-owned lists are cleared first, then filled with set codes split by kind, in the
    ''' workflow's enumeration order. With bSoloActivos, the ConjuntoActivado flags are those last
    ''' set on the workflow, for example by ActivarDesactivarConjuntos during
    ''' PasarReglasCuestionario.
    ''' </summary>
    Public Sub ObtenerNombreConjuntosCuestionario( _
                        ByVal idCuest As InfoCuest, _
                        ByVal bSoloActivos As Boolean, _
                        ByVal aCjtsReglas As List(Of String), _
                        ByVal aCjtsRelaciones As List(Of String) _
                    )
        Dim cjtReglas As ConjuntoReglas
        Dim cjtsWkf As ConjuntosWorkflow

        aCjtsReglas.Clear()
        aCjtsRelaciones.Clear()

        cjtsWkf = ObtenerWorkflowCuestionario(idCuest)
        For Each cjtReglas In cjtsWkf
            If Not (bSoloActivos) OrElse (cjtReglas.ConjuntoActivado) Then
                If cjtReglas.datos.bEsDeReglas Then
                    aCjtsReglas.Add(cjtReglas.datos.sCodConjunto)
                Else
                    aCjtsRelaciones.Add(cjtReglas.datos.sCodConjunto)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Same set lookup that ConjuntoCumpleCondicion and ObtenerReglaCuestionario use, returned as
    ''' is; a set that is not found is passed back unchecked.
    ''' </summary>
    Public Function ObtenerConjuntoCuestionario( _
                        ByVal idCuest As InfoCuest, _
                        ByVal sCodConjunto As String, _
                        ByVal bEsDeReglas As Boolean _
                    ) As ConjuntoReglas
        Return ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)
    End Function

    Public Function SubstituirMacrosDescripcion( _
                            ByVal sDesc As String, _
                            ByVal iEjercicio As Integer _
                        ) As String
        Dim sbDesc As New StringBuilder(sDesc)

        sbDesc.Replace("@EJERACT", iEjercicio.ToString)
        sbDesc.Replace("@EJERANT", (iEjercicio - 1).ToString)
        sbDesc.Replace("@EJERAA", (iEjercicio - 2).ToString)

        Return sbDesc.ToString
    End Function

    ''' <summary>
    ''' Delegates to the same ReglasGlob instance that ObtenerWorkflowCuestionario queries and loads
    ''' into; InicializarWorkflowsEmpresa does likewise for a company code.
    ''' </summary>
    Public Sub InicializarWorkflowsCuestionario(ByVal idCuest As InfoCuest)
        reglas.InicializarWorkflowsCuestionario(idCuest)
    End Sub

    Public Sub InicializarWorkflowsEmpresa(ByVal sCodEmpresa As String)
        reglas.InicializarWorkflowsEmpresa(sCodEmpresa)
    End Sub

    ''' <summary>
    ''' Central lookup behind every public method that takes an InfoCuest. It throws when
    ''' FormulsGlob has no FormulValor for the questionnaire, even if a compiled workflow is already
    ''' held, because that check runs first.
    ''' </summary>
    Private Function ObtenerWorkflowCuestionario(ByVal idCuest As InfoCuest) As ConjuntosWorkflow
        Dim tRecuperarInstCuest As Traza
        Dim formulValor As Galvelor.AlviLia.FormulValor
        Dim t2 As Traza
        Dim dsWkf As DSTWorkflowDepuracion
        Dim dsInstCuestEmpresa As DSTInstCuestD2
        Dim cjtsWkf As ConjuntosWorkflow

        tRecuperarInstCuest = Registrador.RegistraInicio(Reflection.MethodBase.GetCurrentMethod)

        formulValor = vFormulsGlob.DameFormulValor(idCuest)
        If formulValor Is Nothing Then
            Throw New Exception("No es posible encontrar la información del cuestionario especificado para depurar")
        End If


        ' This trace covers only the FormulValor lookup; t2 then times either the workflow load
        ' and compilation or the retrieval of an existing workflow.
        tRecuperarInstCuest.Mensaje = "<-- Tiempo obtener cuestionario cache"
        Registrador.RegistraFin(tRecuperarInstCuest)

        t2 = Registrador.RegistraInicio(Reflection.MethodBase.GetCurrentMethod)

        cjtsWkf = reglas.ObtenerWorkflowCuestionario(idCuest)
        ' A workflow already held by reglas is reused. Otherwise it is read from the metadata
        ' folder as Workflow_<tipo>_<subtipo>_<ejercicio>.alviLia and compiled.
        If (cjtsWkf Is Nothing) Then
            dsWkf = CacheWorkflow.DameWorkflow( _
                        Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS) + "\Workflow_" + idCuest.COD_TIPO_CUESTIONARIO + "_" + idCuest.COD_SUBTIPO_CUESTIONARIO + "_" + idCuest.COD_EJERCICIO_METADATOS.ToString + ".alviLia" _
                    )
            ' Exactly one workflow row is required. A missing dataset or no rows, and more than
            ' one row, raise separate exceptions; each message appends tipo and ejercicio with no
            ' separator between them.
            If (dsWkf Is Nothing) OrElse (dsWkf.GTC_T_WORKFLOWS.Rows.Count < 1) Then
                Throw New Exception("No se ha pasado ningún workflow. " + idCuest.COD_TIPO_CUESTIONARIO + idCuest.COD_EJERCICIO_METADATOS.ToString)
            ElseIf dsWkf.GTC_T_WORKFLOWS.Rows.Count > 1 Then
                Throw New Exception("Se ha pasado más de un workflow." + idCuest.COD_TIPO_CUESTIONARIO + idCuest.COD_EJERCICIO_METADATOS.ToString)
            End If

            ' Macros are resolved in the loaded dataset before compilation, so the compiler
            ' receives descriptions with ejercicio numbers in place of @EJER tokens.
            SustituirMacrosEjercicios(dsWkf, idCuest.COD_EJERCICIO_METADATOS)

            ' Same company dataset that CompletarResultadosTest writes into and the result readers
            ' take their rows from.
            dsInstCuestEmpresa = vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)

            cjtsWkf = reglas.CargarReglasCuestionarioDS( _
                                idCuest, _
                                formulValor, _
                                dsInstCuestEmpresa, _
                                dsWkf _
                            )
            ' The trace message records which branch ran: compiled now or already existing.
            t2.Mensaje = "<-- Tiempo compilar workflow"
            Registrador.RegistraFin(t2)
        Else
            t2.Mensaje = "<-- Tiempo obtener workflow ya existente"
            Registrador.RegistraFin(t2)
        End If

        Return cjtsWkf
    End Function

    ''' <summary>
    ''' Nothing activates every set, and rule sets are always active; a relation set is active only
    ''' if its code is listed. For example, with {"A"}, relation sets A and B and rule set R, A and
    ''' R are active and B is not.
    ''' </summary>
    Private Sub ActivarDesactivarConjuntos(ByVal cjtWkf As ConjuntosWorkflow, ByVal aConjuntos As List(Of String))
        Dim cjtRel As ConjuntoReglas

        For Each cjtRel In cjtWkf
            cjtRel.ConjuntoActivado = _
                (aConjuntos Is Nothing) OrElse _
                (cjtRel.datos.bEsDeReglas) OrElse _
                (aConjuntos.Contains(cjtRel.datos.sCodConjunto))
        Next
    End Sub

    Public Delegate Sub AntesDelTest()

    ''' <summary>
    ''' Rewrites this questionnaire's stored outcome in the company dataset. Old set rows are
    ''' deleted, a row is added for each set with its SITU, and rule rows are added through
    ''' CompletarResultadosConjunto. The instance row's SITU then becomes the smallest relation-set
    ''' SITU.
    ''' </summary>
    Private Sub CompletarResultadosTest( _
                    ByVal idCuest As InfoCuest, _
                    ByVal idWkf As ConjuntosWorkflow, _
                    ByVal guardarCumplidas As Boolean _
                )
        ' -1 serves both as the start value and as the marker for no relation-set SITU; it is
        ' written back as a null SITU.
        Dim iSituAcum As Integer = -1
        Dim dsInstCuestEmpresa As DSTInstCuestD2

        dsInstCuestEmpresa = vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)

        With dsInstCuestEmpresa
            ' Matching rows are collected first and deleted afterwards, because Delete on an Added
            ' row removes it from the table being enumerated. Rows already Deleted are skipped
            ' because their column values cannot be read.
            Dim rowsBorrar As New List(Of DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow)
            Dim rowResultadoBorrar As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow
            For Each rowResultadoBorrar In .CDROM_RESULTADO_CONJUNTOS
                If (rowResultadoBorrar.RowState <> DataRowState.Deleted) AndAlso _
                        (rowResultadoBorrar.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA) AndAlso _
                        (rowResultadoBorrar.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO) AndAlso _
                        (rowResultadoBorrar.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO) AndAlso _
                        (rowResultadoBorrar.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE) AndAlso _
                        (rowResultadoBorrar.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS) AndAlso _
                        (rowResultadoBorrar.COD_TRIMESTRE = idCuest.COD_TRIMESTRE) _
                Then
                    rowsBorrar.Add(rowResultadoBorrar)
                End If
            Next
            For Each rowResultadoBorrar In rowsBorrar
                rowResultadoBorrar.Delete()
            Next

            Dim cjtReglas As ConjuntoReglas
            For Each cjtReglas In idWkf
                Dim rowNuevoResultado As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow
                Dim iSitu As Integer
                iSitu = cjtReglas.SITU

                ' One set row is added for each set in the workflow, whether active or not.
                ' ES_DE_REGLAS holds CDec of the flag, which is -1 for rule sets and 0 for
                ' relation sets.
                rowNuevoResultado = .CDROM_RESULTADO_CONJUNTOS.NewCDROM_RESULTADO_CONJUNTOSRow
                rowNuevoResultado.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
                rowNuevoResultado.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
                rowNuevoResultado.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
                rowNuevoResultado.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
                rowNuevoResultado.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
                rowNuevoResultado.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
                rowNuevoResultado.ID_CONJUNTO = cjtReglas.datos.iIdConjunto
                rowNuevoResultado.ES_DE_REGLAS = CDec(cjtReglas.datos.bEsDeReglas)
                rowNuevoResultado.COD_CONJUNTO = cjtReglas.datos.sCodConjunto
                rowNuevoResultado.SITU = iSitu
                .CDROM_RESULTADO_CONJUNTOS.AddCDROM_RESULTADO_CONJUNTOSRow(rowNuevoResultado)

                ' Keeps the minimum SITU over relation sets only, ignoring -1. For example,
                ' relation SITUs 3, -1, 1 take iSituAcum from -1 to 3, skip -1, then end at 1;
                ' rule-set SITUs never count.
                If (Not cjtReglas.datos.bEsDeReglas) AndAlso _
                        (iSitu <> -1) Then
                    If (iSitu < iSituAcum) OrElse (iSituAcum = -1) Then
                        iSituAcum = iSitu
                    End If
                End If

                ' Rule sets always get rule rows; a relation set gets them only when its SITU is
                ' not -1, so otherwise only its set row is stored.
                If (cjtReglas.datos.bEsDeReglas) OrElse _
                        (iSitu <> -1) _
                Then
                    CompletarResultadosConjunto(idCuest, cjtReglas, dsInstCuestEmpresa, guardarCumplidas)
                End If
            Next

            Dim rowInstCuest As DSTInstCuestD2.CDROM_INST_CUESTIONARIOSRow
            rowInstCuest = .CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE( _
                                        idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, _
                                        idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, _
                                        idCuest.COD_EJERCICIO_METADATOS, idCuest.COD_TRIMESTRE)
            ' With no instance row for the key, the accumulated SITU is stored nowhere, and
            ' DameSitu returns -1.
            If Not (rowInstCuest Is Nothing) Then
                If (iSituAcum <> -1) Then
                    rowInstCuest.SITU = iSituAcum
                Else
                    rowInstCuest.SetSITUNull()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes one CDROM_RESULTADO_REGRELS row for each rule of the set that passes the filter
    ''' below, with the evaluation mapped to a test result.
    ''' </summary>
    Private Sub CompletarResultadosConjunto( _
                    ByVal idCuest As InfoCuest, _
                    ByVal cjt As ConjuntoReglas, _
                    ByVal dsResultadosTest As DSTInstCuestD2, _
                    ByVal guardarCumplidas As Boolean _
                )
        Dim rowRelacion As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow
        Dim reglaRel As ReglaRelacion
        Dim resultadoRel As eRESULTADO_EVALUACION
        Dim resultadoEnum As Dominios.ResultadoTest.enumResultadoTest
        Dim noEliminada As Boolean
        Dim bEsRegla As Boolean = cjt.datos.bEsDeReglas

        For Each reglaRel In cjt
            resultadoRel = reglaRel.ResultadoEvaluacion
            noEliminada = True
            ' VERDADERO means the rule was broken for both kinds of set. FALSO counts as broken
            ' for rule sets but as met for relation sets. ELIMINADA leaves noEliminada False, so no
            ' row is written for it.
            Select Case resultadoRel
                Case eRESULTADO_EVALUACION.VERDADERO
                    resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.INCUMPLIDO

                Case eRESULTADO_EVALUACION.FALSO
                    If (bEsRegla) Then
                        resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.INCUMPLIDO
                    Else
                        resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.CUMPLIDO
                    End If

                Case eRESULTADO_EVALUACION.VARIABLE_SIN_VALOR
                    resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.NO_EVALUADO

                 'Estas asignaciones se hacen porque si  2 o -1 el error ya ha sido capturado anteriormente y 
                'que no se puede valorar se ha dejado como Sin evaluar, se deja así
                Case eRESULTADO_EVALUACION.ERROR_COMPILACION
                    resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.NO_EVALUADO

                Case eRESULTADO_EVALUACION.ERROR_EVALUACION
                    resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.NO_EVALUADO

                Case eRESULTADO_EVALUACION.ELIMINADA
                    noEliminada = False

            End Select

            ' Without guardarCumplidas, a rule set keeps only its NO_EVALUADO rows and a relation
            ' set keeps its CUMPLIDO and NO_EVALUADO rows; with it, every non-eliminated rule is
            ' stored. For example, in a relation set FALSO becomes CUMPLIDO and is kept, while
            ' VERDADERO becomes INCUMPLIDO and is dropped.
            If (noEliminada) Then
                If (guardarCumplidas) OrElse _
                        ((bEsRegla) AndAlso _
                         (resultadoEnum = Dominios.ResultadoTest.enumResultadoTest.NO_EVALUADO)) OrElse _
                        ((Not bEsRegla) AndAlso _
                         (resultadoEnum <> Dominios.ResultadoTest.enumResultadoTest.INCUMPLIDO)) _
                Then
                    rowRelacion = dsResultadosTest.CDROM_RESULTADO_REGRELS.NewCDROM_RESULTADO_REGRELSRow

                    rowRelacion.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
                    rowRelacion.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
                    rowRelacion.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
                    rowRelacion.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
                    rowRelacion.COD_EJERCICIO = idCuest.COD_EJERCICIO_METADATOS
                    rowRelacion.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
                    ' LlenaResultadoRegrels uses this code to find the rule's explanation row and
                    ' to look the rule up again in its set.
                    rowRelacion.COD_REGLARELACION = reglaRel.datos.sCodigoReglaRel
                    rowRelacion.ID_REGREL = reglaRel.datos.lIdRegRel
                    rowRelacion.ID_CONJUNTO = cjt.datos.iIdConjunto
                    rowRelacion.COD_RESULTADO_TEST = resultadoEnum

                    dsResultadosTest.CDROM_RESULTADO_REGRELS.AddCDROM_RESULTADO_REGRELSRow(rowRelacion)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs SubstituirMacrosDescripcion in place over each non-null description column of every
    ''' rule/relation row and every condition row. Null columns are skipped, because a typed getter
    ''' on a null column throws.
    ''' </summary>
    Private Sub SustituirMacrosEjercicios( _
                        ByVal dsWkf As DSTWorkflowDepuracion, _
                        ByVal iEjercicio As Integer _
                    )
        Dim rowRegreles As DSTWorkflowDepuracion.GTC_T_REGLASRELACIONESRow
        For Each rowRegreles In dsWkf.GTC_T_REGLASRELACIONES.Rows
            If Not (rowRegreles.IsDESC_AYUDA_DEPURACIONNull) Then
                rowRegreles.DESC_AYUDA_DEPURACION = SubstituirMacrosDescripcion(rowRegreles.DESC_AYUDA_DEPURACION, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_AYUDA_DEPURACION2Null) Then
                rowRegreles.DESC_AYUDA_DEPURACION2 = SubstituirMacrosDescripcion(rowRegreles.DESC_AYUDA_DEPURACION2, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_CONCEPTONull) Then
                rowRegreles.DESC_CONCEPTO = SubstituirMacrosDescripcion(rowRegreles.DESC_CONCEPTO, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_CONCEPTO2Null) Then
                rowRegreles.DESC_CONCEPTO2 = SubstituirMacrosDescripcion(rowRegreles.DESC_CONCEPTO2, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_FORMULANull) Then
                rowRegreles.DESC_FORMULA = SubstituirMacrosDescripcion(rowRegreles.DESC_FORMULA, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_FORMULA2Null) Then
                rowRegreles.DESC_FORMULA2 = SubstituirMacrosDescripcion(rowRegreles.DESC_FORMULA2, iEjercicio)
            End If
            If Not (rowRegreles.IsDESC_REGLARELACIONNull) Then
                rowRegreles.DESC_REGLARELACION = SubstituirMacrosDescripcion(rowRegreles.DESC_REGLARELACION, iEjercicio)
            End If
        Next
        Dim rowConds As DSTWorkflowDepuracion.GTC_T_CONDICIONESRow
        For Each rowConds In dsWkf.GTC_T_CONDICIONES.Rows
            If Not (rowConds.IsDESC_CONDICIONNull) Then
                rowConds.DESC_CONDICION = SubstituirMacrosDescripcion(rowConds.DESC_CONDICION, iEjercicio)
            End If
        Next

    End Sub

    Private Function DameDsInstCuestEmpresa(ByVal codEmpresa As String, ByVal modificable As Boolean) As DSTInstCuestD2
        Return vFormulsGlob.DameDsCuestionariosModificables(codEmpresa)
    End Function

    ''' <summary>
    ''' The workflow is fetched, and compiled if needed, only to enrich stored rows with set and
    ''' rule metadata. Sets or rules missing from it still produce rows, with defaults.
    ''' </summary>
    Private Function DameDsResultados( _
                        ByVal dsInstCuest As DSTInstCuestD2, _
                        ByVal idCuest As InfoCuest, _
                        ByVal conjuntosActivos As List(Of String) _
                     ) As DSTResultadoTest
        Dim dsResultado As New DSTResultadoTest
        Dim cjtWkf As ConjuntosWorkflow

        cjtWkf = ObtenerWorkflowCuestionario(idCuest)

        ' Loading mode suspends notifications, index upkeep and constraint checks on both tables
        ' until EndLoadData, which re-enables and checks them.
        dsResultado.GTC_TP_RESULTADO_CONJUNTOS.BeginLoadData()
        dsResultado.GTC_TP_RESULTADO_REGRELS.BeginLoadData()

        LlenaResultadoConjuntos(idCuest, dsInstCuest, dsResultado, cjtWkf, conjuntosActivos)

        LlenaResultadoRegrels(idCuest, dsInstCuest, dsResultado, cjtWkf, conjuntosActivos)

        dsResultado.GTC_TP_RESULTADO_CONJUNTOS.EndLoadData()
        dsResultado.GTC_TP_RESULTADO_REGRELS.EndLoadData()

        Return dsResultado
    End Function

    ''' <summary>
    ''' Copies each live set row of this questionnaire into GTC_TP_RESULTADO_CONJUNTOS, adds flags
    ''' from the compiled set, counts its rule rows by result code, and finally marks ACTIVO.
    ''' </summary>
    Private Sub LlenaResultadoConjuntos _
                    ( _
                        ByVal idInstCuest As InfoCuest, _
                        ByVal dsInstCuest As DSTInstCuestD2, _
                        ByVal dsResultado As DSTResultadoTest, _
                        ByVal cjtWkf As ConjuntosWorkflow, _
                        ByVal conjuntosActivos As List(Of String) _
                     )
        Dim rowResultado As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow
        Dim cjtres As ConjuntoReglas
        Dim iNoValoradas As Integer
        Dim iIncumplidas As Integer

        With dsInstCuest
            For Each rowCjt As DSTInstCuestD2.CDROM_RESULTADO_CONJUNTOSRow In .CDROM_RESULTADO_CONJUNTOS
                If (rowCjt.RowState <> DataRowState.Deleted) AndAlso _
                           (idInstCuest.COD_ID_EMPRESA = rowCjt.COD_ID_EMPRESA) AndAlso _
                           (idInstCuest.COD_TIPO_CUESTIONARIO = rowCjt.COD_TIPO_CUESTIONARIO) AndAlso _
                           (idInstCuest.COD_SUBTIPO_CUESTIONARIO = rowCjt.COD_SUBTIPO_CUESTIONARIO) AndAlso _
                           (idInstCuest.COD_PLAN_CONTABLE = rowCjt.COD_PLAN_CONTABLE) AndAlso _
                           (idInstCuest.COD_EJERCICIO_METADATOS = rowCjt.COD_EJERCICIO) AndAlso _
                           (idInstCuest.COD_TRIMESTRE = rowCjt.COD_TRIMESTRE) _
                Then
                    rowResultado = dsResultado.GTC_TP_RESULTADO_CONJUNTOS.NewGTC_TP_RESULTADO_CONJUNTOSRow

                    ' ID_INST_CUEST is always 1 here and in LlenaResultadoRegrels, so set and rule
                    ' rows of one result share that value.
                    rowResultado.ID_INST_CUEST = 1
                    rowResultado.ID_CONJUNTO = rowCjt.ID_CONJUNTO
                    rowResultado.COD_CONJUNTO = rowCjt.COD_CONJUNTO
                    rowResultado.SITU = rowCjt.SITU
                    rowResultado.ES_DE_REGLAS = rowCjt.ES_DE_REGLAS

                    cjtres = cjtWkf.ObtenerConjuntoId(Convert.ToInt64(rowCjt.ID_CONJUNTO))
                    ' A set id the workflow no longer has gets zero flags and null condition
                    ' fields, and SITU 0 overrides the stored SITU.
                    If (cjtres Is Nothing) Then
                        rowResultado.ES_OBLIGATORIO = 0
                        rowResultado.ES_EXTERNO = 0
                        rowResultado.ACCESO_CONCEPTOS = 0
                        rowResultado.ORDEN_AYUDA_ACTIVA = 0
                        rowResultado.ACCESO_DATOS_EXTERNOS = 0
                        rowResultado.SetEXPRESION_CONDICIONNull()
                        rowResultado.SetDESC_CONDICIONNull()
                        rowResultado.SITU = 0
                    Else
                        ' Flags use -1 for true and 0 for false, the same convention as the stored
                        ' ES_DE_REGLAS.
                        If (cjtres.datos.bEsObligatorio) Then
                            rowResultado.ES_OBLIGATORIO = -1
                        Else
                            rowResultado.ES_OBLIGATORIO = 0
                        End If

                        If (cjtres.datos.bEsExterno) Then
                            rowResultado.ES_EXTERNO = -1
                        Else
                            rowResultado.ES_EXTERNO = 0
                        End If

                        If (cjtres.datos.bAccesoConceptos) Then
                            rowResultado.ACCESO_CONCEPTOS = -1
                        Else
                            rowResultado.ACCESO_CONCEPTOS = 0
                        End If

                        rowResultado.ORDEN_AYUDA_ACTIVA = 2
                        If (cjtres.datos.bAccesoDatosExternos) Then
                            rowResultado.ACCESO_DATOS_EXTERNOS = -1
                        Else
                            rowResultado.ACCESO_DATOS_EXTERNOS = 0
                        End If

                        ' Empty strings become nulls, so the result never holds an empty
                        ' EXPRESION_CONDICION or DESC_CONDICION.
                        If (cjtres.datos.sExpresionCondicion = String.Empty) Then
                            rowResultado.SetEXPRESION_CONDICIONNull()
                        Else
                            rowResultado.EXPRESION_CONDICION = cjtres.datos.sExpresionCondicion
                        End If

                        If (cjtres.datos.sDescCondicion = String.Empty) Then
                            rowResultado.SetDESC_CONDICIONNull()
                        Else
                            rowResultado.DESC_CONDICION = cjtres.datos.sDescCondicion
                        End If
                    End If

                    ' A negative iOrden leaves ORDEN null, just as an unknown set does.
                    If Not (cjtres Is Nothing) AndAlso (cjtres.datos.iOrden >= 0) Then
                        rowResultado.ORDEN = cjtres.datos.iOrden
                    Else
                        rowResultado.SetORDENNull()
                    End If

                    iNoValoradas = 0
                    iIncumplidas = 0
                    ' Counts this set's child rule rows: code 1 adds to incumplidas and code 0 to
                    ' no evaluadas, and any other code is not counted. For example, codes 1, 1, 0,
                    ' 2 give 2 and 1.
                    For Each rowResReglas As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow In rowCjt.GetCDROM_RESULTADO_REGRELSRows()
                        Select Case rowResReglas.COD_RESULTADO_TEST
                            Case 1
                                iIncumplidas = iIncumplidas + 1

                            Case 0
                                iNoValoradas = iNoValoradas + 1

                        End Select
                    Next
                    rowResultado.REGLAS_INCUMPLIDAS = iIncumplidas
                    rowResultado.REGLAS_NO_EVALUADAS = iNoValoradas

                    dsResultado.GTC_TP_RESULTADO_CONJUNTOS.AddGTC_TP_RESULTADO_CONJUNTOSRow(rowResultado)
                End If
            Next
        End With

        With dsResultado
            Dim rowDSTResultadoTest As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow
            ' Rule sets are always active; a relation set is active when conjuntosActivos is empty
            ' or lists its code. Unlike ActivarDesactivarConjuntos, Nothing is not accepted here,
            ' because Count is read.
            For Each rowDSTResultadoTest In .GTC_TP_RESULTADO_CONJUNTOS.Rows
                rowDSTResultadoTest.ACTIVO = False
                If (Convert.ToBoolean(rowDSTResultadoTest.ES_DE_REGLAS)) Then
                    rowDSTResultadoTest.ACTIVO = True
                ElseIf conjuntosActivos.Count = 0 Then
                    rowDSTResultadoTest.ACTIVO = True
                ElseIf conjuntosActivos.Contains(rowDSTResultadoTest.COD_CONJUNTO) Then
                    rowDSTResultadoTest.ACTIVO = True
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Copies each live rule row of this questionnaire into GTC_TP_RESULTADO_REGRELS, adding the
    ''' explanation state and, when the compiled rule is found, its order or SITU and a description.
    ''' </summary>
    Private Sub LlenaResultadoRegrels( _
                    ByVal idInstCuest As InfoCuest, _
                    ByVal dsInstCuest As DSTInstCuestD2, _
                    ByVal dsResultado As DSTResultadoTest, _
                    ByVal cjtWkf As ConjuntosWorkflow, _
                    ByVal conjuntosActivos As List(Of String) _
                )
        Dim rowResultado As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow
        Dim rowExplicacion As DSTInstCuestD2.CDROM_EXPLICACION_RELACIONESRow
        Dim cjtres As ConjuntoReglas

        With dsInstCuest
            For Each relInstCuest As DSTInstCuestD2.CDROM_RESULTADO_REGRELSRow In .CDROM_RESULTADO_REGRELS
                If relInstCuest.RowState <> DataRowState.Deleted AndAlso _
                        (idInstCuest.COD_ID_EMPRESA = relInstCuest.COD_ID_EMPRESA) AndAlso _
                        (idInstCuest.COD_TIPO_CUESTIONARIO = relInstCuest.COD_TIPO_CUESTIONARIO) AndAlso _
                        (idInstCuest.COD_SUBTIPO_CUESTIONARIO = relInstCuest.COD_SUBTIPO_CUESTIONARIO) AndAlso _
                        (idInstCuest.COD_PLAN_CONTABLE = relInstCuest.COD_PLAN_CONTABLE) AndAlso _
                        (idInstCuest.COD_EJERCICIO_METADATOS = relInstCuest.COD_EJERCICIO) AndAlso _
                        (idInstCuest.COD_TRIMESTRE = relInstCuest.COD_TRIMESTRE) _
                Then
                    rowResultado = dsResultado.GTC_TP_RESULTADO_REGRELS.NewGTC_TP_RESULTADO_REGRELSRow
                    rowResultado.ID_INST_CUEST = 1
                    rowResultado.ID_CONJUNTO = relInstCuest.ID_CONJUNTO
                    rowResultado.ID_REGREL = relInstCuest.ID_REGREL
                    rowResultado.COD_RESULTADO_TEST = relInstCuest.COD_RESULTADO_TEST

                    rowResultado.COD_REGLARELACION = relInstCuest.COD_REGLARELACION
                    rowExplicacion = .CDROM_EXPLICACION_RELACIONES.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION( _
                                                        idInstCuest.COD_ID_EMPRESA, idInstCuest.COD_TIPO_CUESTIONARIO, _
                                                        idInstCuest.COD_SUBTIPO_CUESTIONARIO, idInstCuest.COD_PLAN_CONTABLE, _
                                                        idInstCuest.COD_EJERCICIO_METADATOS, idInstCuest.COD_TRIMESTRE, _
                                                        relInstCuest.COD_REGLARELACION)
                    ' EXPLICADA is -1 when an explanation row exists with a company or CB text,
                    ' and 0 when there is no explanation row.
                    If Not (rowExplicacion Is Nothing) Then
                        If Not (rowExplicacion.IsEXPLICACION_CBNull) OrElse _
                               Not (rowExplicacion.IsEXPLICACION_EMPRESANull) _
                        Then
                            rowResultado.EXPLICADA = -1
                        End If
                    Else
                        rowResultado.EXPLICADA = 0
                    End If

                    ' Rule sets contribute the rule's ORDEN and relation sets its SITU. When the
                    ' set or the rule is not found, those and DESC_REGLARELACION stay unset.
                    cjtres = cjtWkf.ObtenerConjuntoId(Convert.ToInt64(relInstCuest.ID_CONJUNTO))
                    If (Not (cjtres Is Nothing)) Then
                        Dim reglaRel As ReglaRelacion
                        reglaRel = cjtres.ObtenerReglaCodigo(relInstCuest.COD_REGLARELACION)
                        If Not (reglaRel Is Nothing) Then
                            If (cjtres.datos.bEsDeReglas) Then
                                rowResultado.ORDEN = reglaRel.datos.iOrden
                            Else
                                rowResultado.SITU = reglaRel.datos.iSITU
                            End If

                            ' bAyudasDefecto chooses which concept description wins. With it,
                            ' sDescConcepto comes first and sDescConcepto2 is the fallback;
                            ' without it, the order is reversed. For example, with only
                            ' sDescConcepto2 filled, both branches end with sDescConcepto2.
                            If (cjtres.datos.bAyudasDefecto) Then
                                If (reglaRel.datos.sDescConcepto <> String.Empty) Then
                                    rowResultado.DESC_REGLARELACION = reglaRel.datos.sDescConcepto
                                ElseIf (reglaRel.datos.sDescConcepto2 <> String.Empty) Then
                                    rowResultado.DESC_REGLARELACION = reglaRel.datos.sDescConcepto2
                                End If
                            Else
                                If (reglaRel.datos.sDescConcepto2 <> String.Empty) Then
                                    rowResultado.DESC_REGLARELACION = reglaRel.datos.sDescConcepto2
                                ElseIf (reglaRel.datos.sDescConcepto <> String.Empty) Then
                                    rowResultado.DESC_REGLARELACION = reglaRel.datos.sDescConcepto
                                End If
                            End If
                            ' When neither concept description was set, a non-empty
                            ' sAyudaDepuracion is used as the description.
                            If (rowResultado.IsDESC_REGLARELACIONNull) AndAlso _
                                    (reglaRel.datos.sAyudaDepuracion <> String.Empty) Then
                                rowResultado.DESC_REGLARELACION = reglaRel.datos.sAyudaDepuracion
                            End If

                        End If
                    End If

                    ' Each live rule row yields exactly one result row, whether or not workflow
                    ' metadata was found for it.
                    dsResultado.GTC_TP_RESULTADO_REGRELS.AddGTC_TP_RESULTADO_REGRELSRow(rowResultado)
                End If
            Next
        End With
    End Sub

End Class
