Imports Cyrania.CDRom.Comunes.Datos.DataSets
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.ResultadoTest
Imports System.Text
''' <summary>
''' Coordinates validation of a questionnaire. It loads and caches its workflow through ReglasGlob,
''' passes the selected sets, and writes set and rule outcomes plus the questionnaire SITU into the
''' company's modifiable DataSet. It also builds result views and evaluates single expressions
''' against the questionnaire's figures.
''' </summary>
Public Class GestorDepuracion
    Friend vFormulsGlob As Cache.FormulsGlob
    Private iWorkflows As IWorkflows
    Private iClaves As IClaves

    Private reglas As ReglasGlob
    Private evalExpresion As ReglasFormulas.Formula

#Region "Constructor"
    ''' <param name="FormulsGlob">FormulsGlob.</param>
    ''' <param name="iWkf">Metadatos de Workflows a través del que se puede acceder a los datos de
    '''<br/></param>
    Public Sub New(ByVal FormulsGlob As Cache.FormulsGlob, ByVal iWkf As IWorkflows, ByVal iCla As IClaves)
        vFormulsGlob = FormulsGlob
        iWorkflows = iWkf
        iClaves = iCla

        ' Each instance owns its own workflow cache, so workflows loaded through one
        ' GestorDepuracion are not visible to another.
        reglas = New ReglasFormulas.ReglasGlob
    End Sub
#End Region

    Public ReadOnly Property DameFormulsGlob() As FormulsGlob
        Get
            Return vFormulsGlob
        End Get
    End Property

    ''' <summary>
    ''' Devuelve la SITU del cuestionario indicado o -1 si aún no ha sido definida.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionario del que se quiere obtener su SITU.</param>
    ''' <returns>Valor de la SITU del cuestionario indicado o -1 si no ha sido definida.</returns>
    Public Function DameSitu(ByVal idCuest As IDInstCuest, ByVal modificable As Boolean) As Integer
        ' Returns -1 both when the questionnaire row is missing from the chosen DataSet and when
        ' its SITU is null.
        Dim ds As DSTInstCuestCDRom = DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)
        Dim rowInstCuest As DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow = ds.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, idCuest.COD_EJERCICIO, idCuest.COD_TRIMESTRE)

        If Not rowInstCuest Is Nothing AndAlso Not rowInstCuest.IsSITUNull Then
            Return rowInstCuest.SITU
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Devuelve un dataSet con los resultados del workflow (causa/efecto) 
    ''' del cuestionario que se toma de los conjuntos correspondientes.
    ''' </summary>
    ''' <param name="idCuest">Identificador del cuestionrio del que se quieren los resultados.</param>
    ''' <param name="modificable">Indica si los resultados se quieren para poder modificarlos o no (si el cuestionario
    ''' está abierto o no se deberían consultar los datos con esta propiedad a verdadero para
    ''' ver siempre la información actualizada).</param>
    ''' <param name="conjuntosActivos">Lista con los códigos de los conjuntos que deben estar marcados como activos.</param>
    ''' <returns>Dataset con la información del resultado del test al depurar.</returns>
    Public Function DameResultadosTest(ByVal idCuest As IDInstCuest, ByVal modificable As Boolean, ByVal conjuntosActivos As List(Of String)) As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest
        Dim dsInstCuest As DSTInstCuestCDRom

        dsInstCuest = DameDsInstCuestEmpresa(idCuest.COD_ID_EMPRESA, modificable)

        Return DameDsResultados(dsInstCuest, idCuest, conjuntosActivos)
    End Function

    Public Function ObtenerAcumulablesCuestionario(ByVal idCuest As IDInstCuest) As Generic.Dictionary(Of String, String)
        Dim idf As New Metadatos.Interfaz.IDClaves
        Dim dsClaves As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves
        Dim ret As New Generic.Dictionary(Of String, String)

        ' The accounting plan code is converted with CDec, so it must be numeric text or a numeric
        ' value.
        idf.COD_PLAN_CONTABLE = CDec(idCuest.COD_PLAN_CONTABLE)
        idf.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
        dsClaves = iClaves.DameClaves(idf)

        For Each row As DSTClaves.GTC_T_CLAVESRow In dsClaves.GTC_T_CLAVES.Rows
            ' ACUMULABLE holds -1 for true. Keys are "C" followed by the key code, for example
            ' code 120 gives "C120", and values are always empty. Dictionary.Add throws
            ' ArgumentException if a code repeats.
            If Not row.IsACUMULABLENull AndAlso row.ACUMULABLE = -1 Then
                ret.Add("C" & row.COD_CLAVE.ToString, "")
            End If
        Next
        Return ret
    End Function

    ''' <param name="idCuest">Identificador del cuestionario cuyas reglas se pretenden pasar y del que
    ''' se cargarán las reglas necesarias para el formulario instalado asociado a él.<br/></param>
    ''' <param name="bCompletarResultadosTest">Indica si se deben mantener los resultados del test existentes, añadiendo sobre
    '''<br/></param>
    ''' <param name="aConjuntos">Array con los códigos de los conjuntos workflow que deberán activarse para pasar sus reglas
    ''' y marcados como activos en la representación gráfica.<br/></param>
    ''' <param name="guardarCumplidas">Indica si se deben guardar los resultados que sean satisfactorios en el resultado del test
    '''<br/></param>
    ''' <param name="pasarTodosReglas">Indica si se deben pasar las reglas de cualquier conjunto. </param>
    Public Sub PasarReglasCuestionario(ByVal idCuest As IDInstCuest, _
                                       ByVal bCompletarResultadosTest As Boolean, _
                                       ByVal aConjuntos As Generic.List(Of String), _
                                       ByVal guardarCumplidas As Boolean, _
                                       ByVal pasarTodosReglas As Boolean)
        Dim cjtWkf As ConjuntosWorkflow

        cjtWkf = ObtenerWorkflowCuestionario(idCuest)

        ' Sets must be activated or deactivated before PasarReglasConjuntos runs, because the
        ' activation flags decide which sets are passed.
        ActivarDesactivarConjuntos(cjtWkf, aConjuntos, pasarTodosReglas)

        cjtWkf.PasarReglasConjuntos()

        ' Set and rule results, and the questionnaire SITU, are only written to the modifiable
        ' DataSet when bCompletarResultadosTest is True. Otherwise the rules are still passed but
        ' nothing is stored here.
        If bCompletarResultadosTest Then
            CompletarResultadosTest(idCuest, cjtWkf, guardarCumplidas)
        End If

    End Sub


    ''' <param name="idCuest">Identificador del cuestionario cuya regla que se quiere recuperar del
    ''' workflow cargado para dicho cuestionario.<br/></param>
    ''' <param name="sCodConjunto">Código del conjunto workflow al que corresponde dicha regla.<br/></param>
    ''' <param name="bEsDeReglas">Indica si el conjunto workflow se refiere a un conjunto de reglas o
    ''' a uno de relaciones.<br/></param>
    ''' <param name="sCodRegla">Código de la regla que se quiere obtener.<br/></param>
    Public Function ObtenerReglaCuestionario(ByVal idCuest As IDInstCuest, ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean, ByVal sCodRegla As String) As ReglaRelacion
        Dim cjt As ConjuntoReglas

        cjt = ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)

        If Not cjt Is Nothing Then
            Return cjt.ObtenerReglaCodigo(sCodRegla)
        Else
            Return Nothing
        End If

    End Function


    ''' <param name="idCuest">Identificador del cuestionario cuya regla que se quiere recuperar del
    ''' workflow cargado para dicho cuestionario.<br/></param>
    ''' <param name="sCodRelacion">          Código de la relación a la que corresponde la explicación que
    ''' se quiere obtener.<br/></param>
    ''' <param name="sExplicacionCB">        Texto que se ha introducido como explicación por el
    ''' supervisor.<br/></param>
    Public Sub ObtenerExplicacionesReglaCuestionario(ByVal idCuest As IDInstCuest, ByVal sCodRelacion As String, ByRef sExplicacionEmpresa As String, ByRef sExplicacionCB As String)

        ObtenerWorkflowCuestionario(idCuest).ObtenerExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)

    End Sub


    ''' <param name="idCuest">Identificador del cuestionario cuya regla que se quiere recuperar del
    ''' workflow cargado para dicho cuestionario.<br/></param>
    ''' <param name="sCodRelacion">          Código de la relación a la que corresponde la explicación que
    ''' se quiere establecer.<br/></param>
    ''' <param name="sExplicacionEmpresa">   Texto que se ha introducido como explicación por la empresa
    ''' (cliente del sistema).<br/></param>
    ''' <param name="sExplicacionCB">        Texto que se ha introducido como explicación por el
    ''' supervisor.<br/></param>
    Public Sub EstablecerExplicacionesCuestionario(ByVal idCuest As IDInstCuest, ByVal sCodRelacion As String, ByVal sExplicacionEmpresa As String, ByVal sExplicacionCB As String)

        ObtenerWorkflowCuestionario(idCuest).ActualizarExplicacionesRelacion(sCodRelacion, sExplicacionEmpresa, sExplicacionCB)

    End Sub


    ''' <param name="idCuest">Identificador del cuestionario cuya regla que se quiere recuperar del
    ''' workflow cargado para dicho cuestionario.<br/></param>
    Public Sub BorrarExplicacionesCuestionario(ByVal idCuest As IDInstCuest)

        ' Explanations are removed using only the quarter of the identifier. The other key parts
        ' come from the workflow loaded for the questionnaire.
        ObtenerWorkflowCuestionario(idCuest).BorraExplicaciones(idCuest.COD_TRIMESTRE)

    End Sub


    ''' <param name="idCuest">IDInstCuest: objeto con el identificador del Cuestionario que se quiere obtener.</param>
    ''' <returns>Generic Dictionary con todas las explicaciones asociadas a un cuestionario.</returns>
    Public Function ObtenerExplicacionesCuestionario(ByVal idCuest As IDInstCuest) As Generic.Dictionary(Of String, String)

        ' Explanations are likewise selected by the questionnaire's quarter.
        Return ObtenerWorkflowCuestionario(idCuest).ObtenerExplicaciones(idCuest.COD_TRIMESTRE)

    End Function


    ''' <param name="idCuest">Identificador del cuestionario cuya regla que se quiere recuperar del
    ''' workflow cargado para dicho cuestionario.<br/></param>
    Public Function HayCambiosExplicacionesPendientes(ByVal idCuest As IDInstCuest) As Boolean

        Return ObtenerWorkflowCuestionario(idCuest).HayCambiosExplicacionesPendientes()

    End Function


    ''' <param name="idCuest">Identificador del cuestionario aplicado y del que se requieren
    ''' los códigos de conjuntos workflow.<br/><br/></param>
    ''' <param name="bSoloActivos">Indica si sólo se deben incluir los conjuntos activos
    ''' <br/><br/></param>
    ''' <param name="aCjtsReglas">Estructura que recibirá el array de códigos de conjuntos de
    ''' reglas causa/efecto.<br/><br/></param>
    ''' <param name="aCjtsRelaciones">Estructura que recibirá el array de códigos de conjuntos de
    ''' relaciones.<br/><br/></param>
    Public Sub ObtenerNombreConjuntosCuestionario(ByVal idCuest As IDInstCuest, ByVal bSoloActivos As Boolean, _
                                                    ByVal aCjtsReglas As Generic.List(Of String), _
                                                    ByVal aCjtsRelaciones As Generic.List(Of String))
        Dim cjtWkf As ConjuntosWorkflow
        Dim cjt As ConjuntoReglas

        ' The caller supplies both lists, which must not be Nothing. They are emptied first, so
        ' they hold only this questionnaire's set codes afterwards.
        aCjtsReglas.Clear()
        aCjtsRelaciones.Clear()

        cjtWkf = ObtenerWorkflowCuestionario(idCuest)

        For Each cjt In cjtWkf

            ' With bSoloActivos False every set is listed, whatever its activation flag.
            If Not bSoloActivos OrElse cjt.ConjuntoActivado Then
                If cjt.datos.bEsDeReglas Then
                    aCjtsReglas.Add(cjt.datos.sCodConjunto)
                Else
                    aCjtsRelaciones.Add(cjt.datos.sCodConjunto)
                End If
            End If

        Next

    End Sub


    ''' <param name="idCuest">Identificador del cuestionario cuyo conjunto se pretende obtener<br/></param>
    ''' <param name="sCodConjunto">Código del conjunto que se pretende obtener<br/></param>
    ''' <param name="bEsDeReglas">Indica si el conjunto es de reglas o no</param>
    Public Function ObtenerConjuntoCuestionario(ByVal idCuest As IDInstCuest, ByVal sCodConjunto As String, ByVal bEsDeReglas As Boolean) As ConjuntoReglas

        Return ObtenerWorkflowCuestionario(idCuest).ObtenerConjuntoCodigo(sCodConjunto, bEsDeReglas)

    End Function

    ''' <summary>
    ''' Sustituye las macros @EJERACT, @EJERANT y @EJERAA de la cadena de texto
    ''' contenida en la descripción de la regla por sus valores.
    ''' </summary>
    ''' <param name="sDesc">Cadena que contiene las macros.</param>
    ''' <param name="iEjercicio">Número del ejercicio del cuestionario sobre el que se ejecuta el proceso
    ''' de depuración.</param>
    ''' <returns>Cadena sin macros.</returns>
    Public Function SubstituirMacrosDescripcion(ByVal sDesc As String, ByVal iEjercicio As Integer) As String
        ' A null description gives an empty StringBuilder, so the result is an empty string.
        Dim sbDesc As New Text.StringBuilder(sDesc)

        ' Each Replace is case-sensitive and replaces every occurrence. For iEjercicio 10,
        ' @EJERACT becomes 10, @EJERANT becomes 9 and @EJERAA becomes 8. None of the three macros
        ' is a prefix of another, so their order does not matter.
        sbDesc.Replace("@EJERACT", iEjercicio.ToString)
        sbDesc.Replace("@EJERANT", (iEjercicio - 1).ToString)
        sbDesc.Replace("@EJERAA", (iEjercicio - 2).ToString)

        Return sbDesc.ToString
    End Function


    ''' <param name="idCuest">Identificador del cuestionario del que se quiere inicializar
    ''' su workflow.</param>
    ''' <remarks>Sólo se podrán pasar las reglas de un workflow que no haya sido
    ''' inicializado previamente.</remarks>
    Public Sub InicializarWorkflowsCuestionario(ByVal idCuest As IDInstCuest)
        reglas.InicializarWorkflowsCuestionario(idCuest)
    End Sub

    ''' <param name="sCodEmpresa">Identificador del cuestionario del que se quiere inicializar
    ''' los workflows.</param>
    ''' <remarks>Sólo se podrán pasar las reglas de un workflow que no haya sido
    ''' inicializado previamente.</remarks>
    Public Sub InicializarWorkflowsEmpresa(ByVal sCodEmpresa As String)
        reglas.InicializarWorkflowsEmpresa(sCodEmpresa)
    End Sub


    Public Function EvaluarExpresion(ByVal idCuest As IDInstCuest, ByVal sExpresion As String, _
                                     ByRef sResultado As String, ByRef dValor As Decimal) As Boolean

        Dim formulValor As Galvelor.AlviLia.FormulValor

        formulValor = vFormulsGlob.DameFormulValor(idCuest, False)
        If formulValor Is Nothing Then
            'No debería producirse
            Throw New Exception("No es posible encontrar la información del cuestionario especificado para evaluar la expresión")
        End If

        ' One Formula instance is created lazily and reused by later calls. Each call reloads and
        ' recompiles it with the new expression.
        If evalExpresion Is Nothing Then
            evalExpresion = New Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas.Formula
        End If

        evalExpresion.CargarCompilarExpresion(sExpresion, formulValor)

        ' Only the two error outcomes return False, with 0 and an empty string. Every other
        ' outcome, including NoCumplida and ReglaNoLanzada, reads the evaluated value and formats
        ' it for display.
        Select Case evalExpresion.Evaluar
            Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.ErrorEnCondiciones, Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.ErrorEnExpresion
                dValor = 0
                sResultado = ""
                Return False

            Case Else
                dValor = evalExpresion.ResultadoEvaluacionValor.Valor
                sResultado = Cyrania.CDRom.Comunes.Importes.Importes.Importe2StringVisualizacion(dValor, Nothing)
                Return True

        End Select

    End Function

#Region " Propiedades y Métodos Privados "

    ''' <param name="idCuest">Identificador del cuestionario cuyas reglas se pretenden pasar y del que
    ''' se cargarán las reglas necesarias para el formulario instalado asociado a él.<br/></param>
    Private Function ObtenerWorkflowCuestionario(ByVal idCuest As IDInstCuest) As ConjuntosWorkflow
        Dim re As ConjuntosWorkflow

        Dim formulValor As Galvelor.AlviLia.FormulValor
        Dim dsIC As DSTInstCuestCDRom
        Dim dsWkf As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion
        Dim idWkf As IDWorkflow

        ' FormulValor is checked before the cache lookup, so even an already loaded workflow
        ' throws here when the questionnaire's figures cannot be found.
        formulValor = vFormulsGlob.DameFormulValor(idCuest, False)
        If formulValor Is Nothing Then
            'No debería producirse
            Throw New Exception("No es posible encontrar la información del cuestionario especificado para depurar")
        End If

        'Se comprueba que el workflows ya haya sido cargado
        re = reglas.ObtenerWorkflowCuestionario(idCuest)
        If re Is Nothing Then
            'No ha sido cargado

            'Se obtiene el workflow recuperado sin macro sustituir
            idWkf.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            idWkf.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            idWkf.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            idWkf.COD_EJERCICIO = idCuest.COD_EJERCICIO
            idWkf.COD_WORKFLOW = iWorkflows.CodigoPorDefectoWorkflow
            dsWkf = iWorkflows.DameWorkFlow(idWkf)

            ' Exactly one workflow row must come back for the default workflow code. Zero rows or
            ' more than one row throw, and the message appends the questionnaire type and year
            ' with no separator.
            If dsWkf Is Nothing OrElse dsWkf.GTC_T_WORKFLOWS.Rows.Count < 1 Then
                Throw New Exception("No se ha pasado ningún workflow. " & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO.ToString)
            ElseIf dsWkf.GTC_T_WORKFLOWS.Rows.Count > 1 Then
                Throw New Exception("Se ha pasado más de un workflow." & idCuest.COD_TIPO_CUESTIONARIO & idCuest.COD_EJERCICIO.ToString)
            End If

            'Sustitución de macros de ejercicio en textos que se mostrarán en el formulario
            SustituirMacrosEjercicios(dsWkf, idCuest.COD_EJERCICIO)

            ' Rules are always loaded against the modifiable DataSet, whatever modificable value
            ' the caller uses elsewhere.
            dsIC = vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)
            re = reglas.CargarReglasCuestionarioDS(idCuest, formulValor, dsIC, dsWkf)

        End If

        Return re
    End Function

    ''' <param name="cjtWkf">Conjuntos del workflow para el que se desean activar/desactivar determinados
    ''' conjuntos.<br/></param>
    ''' <param name="aConjuntos">Array con los códigos de los conjuntos que se quieren marcar como activos.
    ''' Si se pasa a nulo, todos se marcan como activos.<br/></param>
    ''' <param name="pasarTodosReglas">Cuando se activen conjuntos, si esta variable es verdadera, se activarán todos los conjuntos de reglas
    ''' </param>
    Private Sub ActivarDesactivarConjuntos(ByVal cjtWkf As ConjuntosWorkflow, ByVal aConjuntos As List(Of String), ByVal pasarTodosReglas As Boolean)
        Dim cjt As ConjuntoReglas

        For Each cjt In cjtWkf
            ' A list of Nothing activates every set. With pasarTodosReglas set, every rule set is
            ' activated whatever the list holds. Otherwise a set is active only when its code is
            ' in the list, compared with case-sensitive string equality.
            cjt.ConjuntoActivado = (aConjuntos Is Nothing OrElse (pasarTodosReglas AndAlso cjt.datos.bEsDeReglas) OrElse aConjuntos.Contains(cjt.datos.sCodConjunto))
        Next
    End Sub

    ''' <param name="idCuest">Identificador del cuestionario cuyos resultados de test se pretenden completar.</param>
    ''' <param name="cjtWkf">Workflow con el que se pretenden cargar los resultados de test.</param>
    ''' <param name="guardarCumplidas">Si es cierto sólo se guardará el resultado de relaciones o reglas cumplidas.</param>
    Private Sub CompletarResultadosTest(ByVal idCuest As IDInstCuest, ByVal cjtWkf As ConjuntosWorkflow, ByVal guardarCumplidas As Boolean)
        Dim dsInstCuest As Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom
        Dim rowResConjunto As DSTInstCuestCDRom.CDROM_RESULTADO_CONJUNTOSRow
        Dim rowInstCuest As DSTInstCuestCDRom.CDROM_INST_CUESTIONARIOSRow
        Dim cjt As ConjuntoReglas
        ' SITU is worked out as the lowest SITU among relation sets whose own SITU is not -1, and
        ' -1 means none qualified. For example, relation sets with SITU 3, -1 and 2 give 2. Rule
        ' sets never take part.
        Dim situMin As Integer = -1
        Dim situCjto As Integer

        dsInstCuest = vFormulsGlob.DameDsCuestionariosModificables(idCuest.COD_ID_EMPRESA)

        ' Matching rows are gathered first and deleted afterwards. Delete on a row still in the
        ' Added state takes it out of the Rows collection, which would break a For Each running
        ' over that same collection.
        Dim listaEliminar As New List(Of DSTInstCuestCDRom.CDROM_RESULTADO_CONJUNTOSRow)
        For Each rowResConjunto In dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Rows
            ' Rows deleted earlier stay in the table with RowState Deleted until changes are
            ' accepted. Reading their columns would throw, so they are skipped.
            If rowResConjunto.RowState <> DataRowState.Deleted AndAlso _
                rowResConjunto.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA AndAlso _
                rowResConjunto.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO AndAlso _
                rowResConjunto.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO AndAlso _
                rowResConjunto.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE AndAlso _
                rowResConjunto.COD_EJERCICIO = idCuest.COD_EJERCICIO AndAlso _
                rowResConjunto.COD_TRIMESTRE = idCuest.COD_TRIMESTRE Then
                listaEliminar.Add(rowResConjunto)
            End If
        Next
        For Each rowResConjunto In listaEliminar
            rowResConjunto.Delete()
        Next

        For Each cjt In cjtWkf
            ' A set SITU of -1 is taken as "no SITU". It is still stored as -1 in the set result
            ' row.
            situCjto = cjt.SITU
            rowResConjunto = dsInstCuest.CDROM_RESULTADO_CONJUNTOS.NewCDROM_RESULTADO_CONJUNTOSRow
            rowResConjunto.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
            rowResConjunto.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            rowResConjunto.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            rowResConjunto.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
            rowResConjunto.COD_EJERCICIO = idCuest.COD_EJERCICIO
            rowResConjunto.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
            rowResConjunto.ID_CONJUNTO = cjt.datos.iIdConjunto
            rowResConjunto.ES_DE_REGLAS = cjt.datos.bEsDeReglas
            rowResConjunto.COD_CONJUNTO = cjt.datos.sCodConjunto
            rowResConjunto.SITU = situCjto

            dsInstCuest.CDROM_RESULTADO_CONJUNTOS.AddCDROM_RESULTADO_CONJUNTOSRow(rowResConjunto)

            'para el trimestre depurado tendremos la situmin de los conjuntos incumplidos
            If cjt.datos.bEsDeReglas = False AndAlso situCjto <> -1 Then
                If situCjto < situMin OrElse situMin = -1 Then
                    situMin = situCjto
                End If
            End If


            ' Rule sets always go on to write their individual results. Relation sets do so only
            ' when their SITU is not -1, so a relation set with SITU -1 leaves no per-relation
            ' rows.
            If cjt.datos.bEsDeReglas OrElse situCjto <> -1 Then
                'Si el conjunto está incumplido no hay resultados si estamos depurando con la BD_IQY 
                'o si las relaciones/reglas del conjunto están satisfechas
                CompletarResultadosConjunto(idCuest, cjt, dsInstCuest, guardarCumplidas)
            End If

        Next

        'para el trimestre depurado establecemos la Situmin de los conjuntos o quitamos la situ
        'si no hay conjuntos incumplidos
        rowInstCuest = dsInstCuest.CDROM_INST_CUESTIONARIOS.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRE(idCuest.COD_ID_EMPRESA, idCuest.COD_TIPO_CUESTIONARIO, idCuest.COD_SUBTIPO_CUESTIONARIO, idCuest.COD_PLAN_CONTABLE, idCuest.COD_EJERCICIO, idCuest.COD_TRIMESTRE)
        If Not rowInstCuest Is Nothing Then
            ' When no relation set gave a SITU, the questionnaire's SITU is cleared rather than
            ' set to -1. DameSitu then reports -1 for it through the null check.
            If situMin <> -1 Then
                rowInstCuest.SITU = situMin
            Else
                rowInstCuest.SetSITUNull()
            End If

        End If
    End Sub

    ''' <param name="idCuest">Identificador del cuestionario del que se quieren recuperar los resultados de test.</param>
    ''' <param name="cjt">Conjunto del que se desea obtener la información de resultado test.</param>
    ''' <param name="dsResultadosTest">Dataset donde se salvarán los datos.</param>
    ''' <param name="guardarCumplidas">Si es cierto sólo se guardará el resultado de relaciones o reglas cumplidas.</param>
    Private Sub CompletarResultadosConjunto(ByVal idCuest As IDInstCuest, ByVal cjt As ConjuntoReglas, ByVal dsResultadosTest As Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom, ByVal guardarCumplidas As Boolean)
        Dim rowResRelacion As Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow
        Dim regla As ReglaRelacion
        Dim resultado As Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION
        Dim resultadoTest As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.ResultadoTest.enumResultadoTest
        Dim esDeReglas As Boolean = cjt.datos.bEsDeReglas
        Dim continuar As Boolean

        For Each regla In cjt
            resultado = regla.ResultadoEvaluacion
            continuar = True
            Select Case resultado
                Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.Cumplida
                    resultadoTest = enumResultadoTest.Cumplida
                ' In a rule set, a rule evaluating as NoCumplida still counts as Cumplida. Only
                ' relation sets turn NoCumplida into incumplida.
                Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.NoCumplida
                    If esDeReglas Then
                        resultadoTest = enumResultadoTest.Cumplida
                    Else
                        resultadoTest = enumResultadoTest.incumplida
                    End If
                Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.ErrorEnCondiciones, Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.ErrorEnExpresion
                    resultadoTest = enumResultadoTest.NoEvaluada
                Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.ReglaNoLanzada
                    resultadoTest = enumResultadoTest.NoEvaluada
                ' NoEvaluada sets continuar to False, so no row is written for this rule at all.
                ' resultadoTest keeps the previous iteration's value but is not read.
                Case Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION.NoEvaluada
                    continuar = False
            End Select

            'Si estamos depurando con la BD_IQY y las relaciones/reglas están satisfechas no hay resultados
            If continuar AndAlso (guardarCumplidas OrElse (esDeReglas AndAlso resultadoTest = enumResultadoTest.NoEvaluada) OrElse (Not esDeReglas AndAlso resultadoTest <> enumResultadoTest.Cumplida)) Then
                rowResRelacion = dsResultadosTest.CDROM_RESULTADO_REGRELS.NewCDROM_RESULTADO_REGRELSRow
                rowResRelacion.COD_ID_EMPRESA = idCuest.COD_ID_EMPRESA
                rowResRelacion.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
                rowResRelacion.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
                rowResRelacion.COD_PLAN_CONTABLE = idCuest.COD_PLAN_CONTABLE
                rowResRelacion.COD_EJERCICIO = idCuest.COD_EJERCICIO
                rowResRelacion.COD_TRIMESTRE = idCuest.COD_TRIMESTRE
                rowResRelacion.COD_REGLARELACION = regla.datos.sCodigoReglaRel
                rowResRelacion.ID_REGREL = regla.datos.lIdRegRel
                rowResRelacion.ID_CONJUNTO = cjt.datos.iIdConjunto
                rowResRelacion.COD_RESULTADO_TEST = resultadoTest

                dsResultadosTest.CDROM_RESULTADO_REGRELS.AddCDROM_RESULTADO_REGRELSRow(rowResRelacion)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sustituye las macros @EJERACT, @EJERANT y @EJERAA de los textos que
    ''' se mostraran en el formulario del workflow por sus valores.
    ''' </summary>
    ''' <param name="dsWkf">Workflow sobre el que se operará.</param>
    ''' <param name="iEjercicio">Ejercicio del cuestionario.</param>
    Private Sub SustituirMacrosEjercicios(ByVal dsWkf As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion, ByVal iEjercicio As Integer)
        Dim rowRegla As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion.GTC_T_REGLASRELACIONESRow
        Dim rowCond As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion.GTC_T_CONDICIONESRow

        For Each rowRegla In dsWkf.GTC_T_REGLASRELACIONES.Rows
            If Not rowRegla.IsDESC_AYUDA_DEPURACIONNull Then
                rowRegla.DESC_AYUDA_DEPURACION = SubstituirMacrosDescripcion(rowRegla.DESC_AYUDA_DEPURACION, iEjercicio)
            End If
            If Not rowRegla.IsDESC_AYUDA_DEPURACION2Null Then
                rowRegla.DESC_AYUDA_DEPURACION2 = SubstituirMacrosDescripcion(rowRegla.DESC_AYUDA_DEPURACION2, iEjercicio)
            End If
            If Not rowRegla.IsDESC_CONCEPTONull Then
                rowRegla.DESC_CONCEPTO = SubstituirMacrosDescripcion(rowRegla.DESC_CONCEPTO, iEjercicio)
            End If
            If Not rowRegla.IsDESC_CONCEPTO2Null Then
                rowRegla.DESC_CONCEPTO2 = SubstituirMacrosDescripcion(rowRegla.DESC_CONCEPTO2, iEjercicio)
            End If
            If Not rowRegla.IsDESC_FORMULANull Then
                rowRegla.DESC_FORMULA = SubstituirMacrosDescripcion(rowRegla.DESC_FORMULA, iEjercicio)
            End If
            If Not rowRegla.IsDESC_FORMULA2Null Then
                rowRegla.DESC_FORMULA2 = SubstituirMacrosDescripcion(rowRegla.DESC_FORMULA2, iEjercicio)
            End If
            If Not rowRegla.IsDESC_REGLARELACIONNull Then
                rowRegla.DESC_REGLARELACION = SubstituirMacrosDescripcion(rowRegla.DESC_REGLARELACION, iEjercicio)
            End If
        Next
        For Each rowCond In dsWkf.GTC_T_CONDICIONES.Rows
            If Not rowCond.IsDESC_CONDICIONNull Then
                rowCond.DESC_CONDICION = SubstituirMacrosDescripcion(rowCond.DESC_CONDICION, iEjercicio)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Obtiene un dataset con las respuestas al cuestionario cuyo identificador
    ''' pasado. En caso de que exista un cuestionario modificable para dicho identificador
    ''' el dataset obtenido será modificable.
    ''' </summary>
    ''' <param name="codEmpresa">Código de la empresa del cuestionario solicitado.</param>
    ''' <param name="modificable">Indica si el dataset debe obtenerse para poder modificar su
    ''' contenido o no. Si el cuestionario está abierto para su consulta o modificación el 
    ''' dataset obtenido será manipulable sólo en modo modificable.</param>
    ''' <returns>Dataset con los datos solicitados.</returns>
    Private Function DameDsInstCuestEmpresa(ByVal codEmpresa As String, ByVal modificable As Boolean) As DSTInstCuestCDRom
        If modificable Then
            Return vFormulsGlob.DameDsCuestionariosModificables(codEmpresa)
        Else
            Return vFormulsGlob.DameDsCuestionariosConsulta(codEmpresa)
        End If
    End Function

    ''' <summary>
    ''' Obtiene un dataset con los resultados de test para el cuestionario pasado.
    ''' </summary>
    ''' <param name="dsInstCuest">Datase con lainformación obtenida del cuestionario.</param>
    ''' <param name="idCuest">Identificador del cuestionario que se desea obtener.</param>
    ''' <param name="conjuntosActivos">Lista con los códigos de los conjuntos activos del
    ''' cuestionario. Si no se pasa ningún valor se considerarán todos los conjuntos como activos.</param>
    ''' <returns>Dataset con la información de test solicitada.</returns>
    Private Function DameDsResultados(ByVal dsInstCuest As Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom, ByVal idCuest As IDInstCuest, ByVal conjuntosActivos As List(Of String)) As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest
        Dim re As New Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest
        Dim cjtWkf As ConjuntosWorkflow

        cjtWkf = ObtenerWorkflowCuestionario(idCuest)

        ' BeginLoadData suspends notifications, index maintenance and constraints until
        ' EndLoadData. Any constraint violation in the filled rows therefore surfaces at
        ' EndLoadData.
        re.GTC_TP_RESULTADO_CONJUNTOS.BeginLoadData()
        re.GTC_TP_RESULTADO_REGRELS.BeginLoadData()

        Me.LlenaResultadoConjuntos(idCuest, dsInstCuest, re, cjtWkf, conjuntosActivos)
        Me.LlenaResultadoRegrels(idCuest, dsInstCuest, re, cjtWkf, conjuntosActivos)

        re.GTC_TP_RESULTADO_CONJUNTOS.EndLoadData()
        re.GTC_TP_RESULTADO_REGRELS.EndLoadData()

        Return re
    End Function

    Private Sub LlenaResultadoConjuntos(ByVal idInstCuest As IDInstCuest, ByVal dsInstCuest As DSTInstCuestCDRom, ByVal dsResultado As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest, _
                          ByVal cjtWkf As ConjuntosWorkflow, _
                          ByVal conjuntosActivos As List(Of String))
        Dim rowRe As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow
        Dim cjt As ConjuntoReglas
        For Each resConj As DSTInstCuestCDRom.CDROM_RESULTADO_CONJUNTOSRow In dsInstCuest.CDROM_RESULTADO_CONJUNTOS.Rows
            If resConj.RowState <> DataRowState.Deleted AndAlso _
                    idInstCuest.COD_ID_EMPRESA = resConj.COD_ID_EMPRESA AndAlso _
                    idInstCuest.COD_TIPO_CUESTIONARIO = resConj.COD_TIPO_CUESTIONARIO AndAlso _
                    idInstCuest.COD_SUBTIPO_CUESTIONARIO = resConj.COD_SUBTIPO_CUESTIONARIO AndAlso _
                    idInstCuest.COD_PLAN_CONTABLE = resConj.COD_PLAN_CONTABLE AndAlso _
                    idInstCuest.COD_EJERCICIO = resConj.COD_EJERCICIO AndAlso _
                    idInstCuest.COD_TRIMESTRE = resConj.COD_TRIMESTRE Then
                rowRe = dsResultado.GTC_TP_RESULTADO_CONJUNTOS.NewGTC_TP_RESULTADO_CONJUNTOSRow
                ' The instance id is fixed at 1, on the same single-matrix assumption as the
                ' relation results.
                rowRe.ID_INST_CUEST = 1
                rowRe.ID_CONJUNTO = resConj.ID_CONJUNTO
                rowRe.COD_CONJUNTO = resConj.COD_CONJUNTO
                rowRe.SITU = resConj.SITU
                rowRe.ES_DE_REGLAS = resConj.ES_DE_REGLAS

                ' uso el id del conjunto para obtener los datos del resto de campos
                cjt = cjtWkf.ObtenerConjuntoId(resConj.ID_CONJUNTO)

                ' When the stored set id is not in the loaded workflow, the flags become 0 and
                ' SITU is overwritten with 0, replacing the value copied from the stored row.
                If cjt Is Nothing Then
                    rowRe.ES_OBLIGATORIO = 0
                    rowRe.ES_EXTERNO = 0
                    rowRe.ACCESO_CONCEPTOS = 0
                    rowRe.ORDEN_AYUDA_ACTIVA = 0
                    rowRe.ACCESO_DATOS_EXTERNOS = 0
                    rowRe.SetEXPRESION_CONDICIONNull()
                    rowRe.SetDESC_CONDICIONNull()
                    rowRe.SITU = 0
                Else
                    If cjt.datos.bEsObligatorio = True Then
                        rowRe.ES_OBLIGATORIO = -1
                    Else
                        rowRe.ES_OBLIGATORIO = 0
                    End If
                    If cjt.datos.bEsExterno = True Then
                        rowRe.ES_EXTERNO = -1
                    Else
                        rowRe.ES_EXTERNO = 0
                    End If
                    If cjt.datos.bAccesoConceptos = True Then
                        rowRe.ACCESO_CONCEPTOS = -1
                    Else
                        rowRe.ACCESO_CONCEPTOS = 0
                    End If
                    ' Found sets always get ORDEN_AYUDA_ACTIVA 2, and missing sets get 0.
                    rowRe.ORDEN_AYUDA_ACTIVA = 2
                    If cjt.datos.bAccesoDatosExternos = True Then
                        rowRe.ACCESO_DATOS_EXTERNOS = -1
                    Else
                        rowRe.ACCESO_DATOS_EXTERNOS = 0
                    End If
                    If cjt.datos.sExpresionCondicion = String.Empty Then
                        rowRe.SetEXPRESION_CONDICIONNull()
                    Else
                        rowRe.EXPRESION_CONDICION = cjt.datos.sExpresionCondicion
                    End If

                    If cjt.datos.sDescCondicion = String.Empty Then
                        rowRe.SetDESC_CONDICIONNull()
                    Else
                        rowRe.DESC_CONDICION = cjt.datos.sDescCondicion
                    End If
                End If

                ' A missing set, or a negative iOrden, leaves ORDEN null.
                If Not cjt Is Nothing AndAlso cjt.datos.iOrden >= 0 Then
                    rowRe.ORDEN = cjt.datos.iOrden
                Else
                    rowRe.SetORDENNull()
                End If

                'Contabilización de reglas no evaluadas y reglas incumplidas
                Dim noEval As Integer = 0
                Dim incumplidas As Integer = 0

                For Each resRel As DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow In resConj.GetCDROM_RESULTADO_REGRELSRows
                    ' Code 1 counts as failed and code 0 as not evaluated. Any other code is
                    ' counted in neither total.
                    If resRel.COD_RESULTADO_TEST = enumResultadoTest.Incumplida Then
                        incumplidas += 1
                    ElseIf resRel.COD_RESULTADO_TEST = enumResultadoTest.NoEvaluada Then
                        noEval += 1
                    End If
                Next

                rowRe.REGLAS_INCUMPLIDAS = incumplidas
                rowRe.REGLAS_NO_EVALUADAS = noEval

                dsResultado.GTC_TP_RESULTADO_CONJUNTOS.AddGTC_TP_RESULTADO_CONJUNTOSRow(rowRe)
            End If

        Next

        For Each filaResultadoConjuntos As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In _
                dsResultado.GTC_TP_RESULTADO_CONJUNTOS.Rows
            filaResultadoConjuntos.ACTIVO = False
            'Los conjuntos de reglas se tiene que quedar visibles
            If CType(filaResultadoConjuntos.ES_DE_REGLAS, Boolean) = True Then
                filaResultadoConjuntos.ACTIVO = True
            Else
                'No hay conjuntos de reglas pasados como activos
                If conjuntosActivos.Count = 0 Then
                    filaResultadoConjuntos.ACTIVO = True
                Else
                    'Se comprueba si está en el array de conjuntos activos
                    If conjuntosActivos.Contains(filaResultadoConjuntos.COD_CONJUNTO) Then
                        filaResultadoConjuntos.ACTIVO = True
                    End If
                End If
            End If
        Next
    End Sub


    Private Sub LlenaResultadoRegrels(ByVal idInstCuest As IDInstCuest, ByVal dsInstCuest As DSTInstCuestCDRom, ByVal dsResultado As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest, _
                          ByVal cjtWkf As ConjuntosWorkflow, _
                          ByVal conjuntosActivos As List(Of String))

        Dim rowRe As Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura.DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow
        Dim rowExpRelacion As DSTInstCuestCDRom.CDROM_EXPLICACION_RELACIONESRow
        Dim rowRes As DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow
        Dim cjt As ConjuntoReglas
        Dim regla As ReglaRelacion

        ' Veremos los resultados del cuestionario de modo ordenado
        dsInstCuest.CDROM_RESULTADO_REGRELS.DefaultView.Sort = dsInstCuest.CDROM_RESULTADO_REGRELS.COD_REGLARELACIONColumn.ColumnName & " ASC"
        For k As Integer = 0 To dsInstCuest.CDROM_RESULTADO_REGRELS.DefaultView.Count - 1
            rowRes = CType(dsInstCuest.CDROM_RESULTADO_REGRELS.DefaultView(k).Row, DSTInstCuestCDRom.CDROM_RESULTADO_REGRELSRow)
            If rowRes.RowState <> DataRowState.Deleted AndAlso _
                    idInstCuest.COD_ID_EMPRESA = rowRes.COD_ID_EMPRESA AndAlso _
                    idInstCuest.COD_TIPO_CUESTIONARIO = rowRes.COD_TIPO_CUESTIONARIO AndAlso _
                    idInstCuest.COD_SUBTIPO_CUESTIONARIO = rowRes.COD_SUBTIPO_CUESTIONARIO AndAlso _
                    idInstCuest.COD_PLAN_CONTABLE = rowRes.COD_PLAN_CONTABLE AndAlso _
                    idInstCuest.COD_EJERCICIO = rowRes.COD_EJERCICIO AndAlso _
                    idInstCuest.COD_TRIMESTRE = rowRes.COD_TRIMESTRE Then
                rowRe = dsResultado.GTC_TP_RESULTADO_REGRELS.NewGTC_TP_RESULTADO_REGRELSRow

                'en la serie siempre existe una única matriz. Consideramos que el número de matriz es siempre 1.
                rowRe.ID_INST_CUEST = 1

                rowRe.ID_CONJUNTO = rowRes.ID_CONJUNTO
                rowRe.ID_REGREL = rowRes.ID_REGREL
                rowRe.COD_RESULTADO_TEST = rowRes.COD_RESULTADO_TEST
                rowRe.COD_REGLARELACION = rowRes.COD_REGLARELACION
                rowExpRelacion = dsInstCuest.CDROM_EXPLICACION_RELACIONES.FindByCOD_ID_EMPRESACOD_TIPO_CUESTIONARIOCOD_SUBTIPO_CUESTIONARIOCOD_PLAN_CONTABLECOD_EJERCICIOCOD_TRIMESTRECOD_REGLARELACION(idInstCuest.COD_ID_EMPRESA, idInstCuest.COD_TIPO_CUESTIONARIO, idInstCuest.COD_SUBTIPO_CUESTIONARIO, idInstCuest.COD_PLAN_CONTABLE, idInstCuest.COD_EJERCICIO, idInstCuest.COD_TRIMESTRE, rowRes.COD_REGLARELACION)
                If Not rowExpRelacion Is Nothing Then
                    ' EXPLICADA is -1 when either the company or the supervisor explanation is
                    ' present, and 0 when there is no explanation row at all.
                    If Not rowExpRelacion.IsEXPLICACION_CBNull OrElse _
                        Not rowExpRelacion.IsEXPLICACION_EMPRESANull Then
                        rowRe.EXPLICADA = -1
                    End If
                Else
                    rowRe.EXPLICADA = 0
                End If

                ' uso el id del conjunto para obtener los datos del resto de campos
                cjt = cjtWkf.ObtenerConjuntoId(rowRes.ID_CONJUNTO)
                If Not cjt Is Nothing Then
                    regla = cjt.ObtenerReglaCodigo(rowRes.COD_REGLARELACION)
                    If Not regla Is Nothing Then
                        ' Rule sets fill ORDEN from the rule. Relation sets fill SITU instead,
                        ' leaving the other column unset.
                        If cjt.datos.bEsDeReglas Then
                            rowRe.ORDEN = regla.datos.iOrden
                        Else
                            rowRe.SITU = regla.datos.iSITU
                        End If

                        ' With bAyudasDefecto, sDescConcepto is preferred over sDescConcepto2;
                        ' without it, the order is reversed. An empty string counts as absent.
                        If cjt.datos.bAyudasDefecto Then
                            If regla.datos.sDescConcepto <> String.Empty Then
                                rowRe.DESC_REGLARELACION = regla.datos.sDescConcepto
                            ElseIf regla.datos.sDescConcepto2 <> String.Empty Then
                                rowRe.DESC_REGLARELACION = regla.datos.sDescConcepto2
                            End If
                        Else
                            If regla.datos.sDescConcepto2 <> String.Empty Then
                                rowRe.DESC_REGLARELACION = regla.datos.sDescConcepto2
                            ElseIf regla.datos.sDescConcepto <> String.Empty Then
                                rowRe.DESC_REGLARELACION = regla.datos.sDescConcepto
                            End If

                        End If

                        ' sDescReglaReglacion is used only if neither concept text was set, since
                        ' the column of a new row starts out null.
                        If rowRe.IsDESC_REGLARELACIONNull Then
                            If regla.datos.sDescReglaReglacion <> String.Empty Then
                                rowRe.DESC_REGLARELACION = regla.datos.sDescReglaReglacion
                            End If
                        End If

                    End If
                End If

                dsResultado.GTC_TP_RESULTADO_REGRELS.AddGTC_TP_RESULTADO_REGRELSRow(rowRe)
            End If

        Next
    End Sub
#End Region

End Class
