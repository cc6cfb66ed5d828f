' Wraps an expression evaluator so that formulas, rules and relations can be compiled against a
' FormulValor, evaluated, and inspected for the keys they use. The subclass constructor must load
' the syntax symbols first. After that, CargarCompilarExpresion compiles the expression and stores
' it. CompletarDependenciasVarsExpresion then fills the key lists, and Evaluar fills the result,
' the left and right operand values, and any reason the expression could not be evaluated.
' ReglasGlob keeps one cached ConjuntosWorkflow per questionnaire instance id, built on first
' request and dropped by the Inicializar methods.
Option Explicit On
Option Strict On

Imports Galvelor.AlviLia.Expresions
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos

Public MustInherit Class ExpresionEvaluable
    Private sDefinicionExpresion As String = ""
    Private fv As Galvelor.AlviLia.FormulValor
    Private aClaves As ArrayList = New ArrayList
    Private aClavesIzq As ArrayList = New ArrayList
    Private aClavesDer As ArrayList = New ArrayList

    Private exprComparaNumericos As Boolean = False

    ''' <summary>
    ''' Starts as NO_EVALUABLE until Evaluar runs or the property setter assigns a value.
    ''' </summary>
    Private iResultadoTest As Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION = eRESULTADO_EVALUACION.NO_EVALUABLE
    Private iValor, iValorIzq, iValorDer As Galvelor.AlviLia.IValorCampExpr

    Private bExpresionDefinida As Boolean = False

    ''' <summary>
    ''' Each instance owns its evaluator, so the operator and function symbols loaded by the
    ''' subclass constructor apply only to this instance.
    ''' </summary>
    Private evaluador As clsEvaluadorExpresiones = New clsEvaluadorExpresiones
    Private sMotivoNoEvaluación As String

    Public Property DefinicionExpresion() As String
        Get
            Return sDefinicionExpresion
        End Get
        Set(ByVal Value As String)
            sDefinicionExpresion = Value
        End Set
    End Property


    Public ReadOnly Property FormulValor() As Galvelor.AlviLia.FormulValor
        Get
            Return fv
        End Get
    End Property

    Public ReadOnly Property ClavesUtilizadas() As ArrayList
        Get
            Return aClaves
        End Get
    End Property

    Public ReadOnly Property ClavesUtilizadasIzquierda() As ArrayList
        Get
            Return aClavesIzq
        End Get
    End Property

    Public ReadOnly Property ClavesUtilizadasDerecha() As ArrayList
        Get
            Return aClavesDer
        End Get
    End Property

    Public ReadOnly Property ExpresionDefinida() As Boolean
        Get
            Return bExpresionDefinida
        End Get
    End Property

    Public ReadOnly Property ExpresionComparaNumericos() As Boolean
        Get
            Return Me.exprComparaNumericos
        End Get
    End Property

    Public Property ResultadoEvaluacion() As Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION
        Get
            Return Me.iResultadoTest
        End Get
        Set(ByVal value As Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION)
            ' Assigning a result by hand also clears the reason and all three values, so they
            ' never describe an earlier evaluation.
            Me.iResultadoTest = value
            Me.sMotivoNoEvaluación = ""
            Me.iValor = Nothing
            Me.iValorDer = Nothing
            Me.iValorIzq = Nothing
        End Set
    End Property

    Public ReadOnly Property ResultadoEvaluacionValor() As Galvelor.AlviLia.IValorCampExpr
        Get
            Return Me.iValor
        End Get
    End Property

    Public ReadOnly Property MotivoNoEvaluacion() As String
        Get
            Return Me.sMotivoNoEvaluación
        End Get
    End Property

    Public ReadOnly Property ResultadoEvaluacionValorDerecho() As Galvelor.AlviLia.IValorCampExpr
        Get
            Return Me.iValorDer
        End Get
    End Property

    Public ReadOnly Property ResultadoEvaluacionValorIzquierdo() As Galvelor.AlviLia.IValorCampExpr
        Get
            Return Me.iValorIzq
        End Get
    End Property

    Protected Sub InicializarSimbolosCompilacion(ByVal eTipo As eTipoSintaxis)
        ' The enum member's name is passed as text, so renaming a member of eTipoSintaxis changes
        ' which symbol set is requested.
        Me.evaluador.CargarOperadoresFunciones(eTipo.ToString)
    End Sub

    Public Overridable Sub CargarCompilarExpresion(ByVal sExpresion As String, ByVal fvExp As Galvelor.AlviLia.FormulValor)
        Dim iPos As Integer
        Dim sError As String = Nothing

        ' The flag is reset before compiling, so if CompilarExpresion throws, the assignment never
        ' happens and the expression stays undefined.
        Me.bExpresionDefinida = False
        Me.bExpresionDefinida = Me.evaluador.CompilarExpresion(sExpresion, fvExp, iPos, sError)

        ' The FormulValor and source text are stored even when compilation fails; later steps
        ' check bExpresionDefinida, not these fields.
        Me.fv = fvExp
        Me.sDefinicionExpresion = sExpresion
    End Sub


    ''' <summary>
    ''' Only the VAR keys are always recomputed. The left and right key lists and the
    ''' numeric-comparison flag are recomputed only when calcularDepsIzqDer is True; otherwise they
    ''' keep their previous contents.
    ''' </summary>
    Public Sub CompletarDependenciasVarsExpresion(Optional ByVal calcularDepsIzqDer As Boolean = False)
        Dim dependencies As IDependencies
        Dim dep As IDependencia
        Dim e As IEnumerator


        'CUIDADO: Esto que prosigue es sólo para que un elemento de la colección
        'que haya sido añadido en un recorrido con "foreach" no aparezca repetido.
        '(Ver nota al final del fichero:) (
        'Habría que incluir una carpeta con esta "utilidad" o darle más "corpore"
        Dim iList As ArrayList = New ArrayList
        'Fin de lo:que prosigue es sólo para que un elemento de la colección
        'que haya sido añadido en un recorrido con "foreach" no aparezca repetido.

        'Nota final: A modo de "recordatorio", ya fuera del cód fte propiamente dicho... (
        'CUIDADO: Lo de arriba, con el ArrayList, PUEDE NO ser necesario en sucesivas implementaciones.
        'Antes de "tirarlo", probarlo en ambos recorridos por la colección de dependencias.
        'Lo único que parece "pasar", en el visualizado del recorrido de todo el árbol (previo 
        'por ejemplo a meterse con el lista de ClavesUtilizadas, es que el rojo se entustecería
        '(como sede en una cadena de texto). ("Pero funcionaría igual", decimos por estos lares
        '(de La Rioja).

        If Me.fv Is Nothing Then
            ' With no FormulValor loaded, the method returns before clearing anything, so all key
            ' lists keep their earlier contents.
            Exit Sub
        End If

        Me.aClaves.Clear()

        If Me.bExpresionDefinida Then

            dependencies = Me.evaluador.DependenciasSinCompilar(Me.fv)    'Can i put the formulvalue globally (static)
            ' Keeps only dependencies of type "VAR". Each one contributes its first id string to
            ' ClavesUtilizadas, which stays empty when compilation failed.
            dependencies = dependencies.GetTipus("VAR")

            e = dependencies.GetEnumerator

            Do While e.MoveNext
                dep = CType(e.Current, IDependencia)
                Me.aClaves.Add(dep.IdStr(0))
            Loop
        End If

        If calcularDepsIzqDer Then
            Dim depsIzqDer As DependenciasExpresion = ObtenerDependenciasDerechaIzquierdaExp(Me.fv, Me.sDefinicionExpresion)

            Me.aClavesIzq.Clear()
            Me.aClavesDer.Clear()
            Me.exprComparaNumericos = False
            ' All three results are reset just above, so a Nothing result leaves them empty and
            ' False.
            If depsIzqDer IsNot Nothing Then
                Me.exprComparaNumericos = depsIzqDer.exprComparaNumericos
                For Each dep2 As String In depsIzqDer.depsIzquierda
                    Me.aClavesIzq.Add(dep2)
                Next
                For Each dep2 As String In depsIzqDer.depsDerecha
                    Me.aClavesDer.Add(dep2)
                Next
            End If
        End If
    End Sub

    Public Function Evaluar() As Galvelor.AlviLia.CompiladorExpresiones.eRESULTADO_EVALUACION
        ' Clearing the outputs first keeps a failed or uncompiled evaluation from showing values
        ' from a previous run.
        Me.sMotivoNoEvaluación = ""
        Me.iValor = Nothing
        Me.iValorIzq = Nothing
        Me.iValorDer = Nothing

        If Me.bExpresionDefinida Then

            Me.iResultadoTest = Me.evaluador.Evaluar(Me.fv, Me.iValor)

            If Me.iResultadoTest = eRESULTADO_EVALUACION.NO_EVALUABLE Then
                ' On NO_EVALUABLE, the reason is built from the exception carried by the result
                ' value, and the operand values stay Nothing.
                Me.sMotivoNoEvaluación = CEvalExpr.EEvalException2Str(Me.iValor.Exception)
            Else
                ' The left and right values are read from the evaluator only after a successful
                ' evaluation, for example to show both sides of a comparison.
                Me.iValorDer = Me.evaluador.ValorCampExprParteDerecha
                Me.iValorIzq = Me.evaluador.ValorCampExprParteIzquierda
            End If
        Else
            ' The evaluator is not called when compilation failed, and the reason stays empty.
            Me.iResultadoTest = eRESULTADO_EVALUACION.NO_COMPILADA
        End If

        Return Me.iResultadoTest
    End Function

    ''' <summary>
    ''' Non-numeric values are returned in double quotes, for example "abc" becomes "\"abc\"".
    ''' Numeric values are formatted as amounts with at most numDecimalesMax decimals, falling back
    ''' to ValStr when that formatting gives an empty string. A Nothing value gives an empty string.
    ''' </summary>
    Public Shared Function FormatearResultadoEvaluacion(ByVal iVal As Galvelor.AlviLia.IValorCampExpr, ByVal numDecimalesMax As Integer?) As String
        Dim sCad As String

        If iVal IsNot Nothing Then
            If iVal.VCTipus <> Galvelor.AlviLia.EVCTipus.eNUMERIC Then
                sCad = """" & iVal.ValStr & """"
            Else
                sCad = Cyrania.CDRom.Comunes.Importes.Importes.Importe2StringVisualizacion(iVal.Valor, numDecimalesMax)
                If sCad = "" Then sCad = iVal.ValStr
            End If
        Else
            sCad = String.Empty
        End If

        Return sCad
    End Function

#Region "Dependencias expresion"

    ''' <summary>
    ''' Holds the result of splitting the outermost binary node into the keys used on its left and
    ''' right sides, plus whether that node compares two numbers.
    ''' </summary>
    Private Class DependenciasExpresion
        Public exprComparaNumericos As Boolean
        Public depsDerecha As List(Of String)
        Public depsIzquierda As List(Of String)

        Public Sub New()
            Me.depsDerecha = New List(Of String)
            Me.depsIzquierda = New List(Of String)
        End Sub
    End Class

    Private Function ObtenerDependenciasDerechaIzquierdaExp(fv As Galvelor.AlviLia.FormulValor, expr As String) As DependenciasExpresion
        Dim dependenciasExpr As New DependenciasExpresion
        Dim exprParser As New Galvelor.AlviLia.Expresions.CParseExpr
        Dim funcMap As functionMap = Me.evaluador.MapaFunciones
        Dim opMap As operatorMap = Me.evaluador.MapaOperadores
        Dim prefijos As List(Of String) = Me.evaluador.Prefijos
        ' Compiles the expression again into an execution stack. The code treats the last entry as
        ' the outermost node, whose child positions pFillsNode(0) and pFillsNode(1) are the left
        ' and right operands.
        Dim infoStack As ItemInfoStack = exprParser.CompilaObtePilaExecucioExpressio(fv, funcMap, opMap, prefijos, expr, True)

        dependenciasExpr.exprComparaNumericos = False
        If infoStack.Count > 0 Then
            Dim itemInfo As SItemInfo = infoStack(infoStack.Count - 1)

            ' The flag is set only when the outermost node itself is a numeric comparison; a
            ' comparison nested deeper does not count.
            If Me.ItemInfoEsExprComparacion(itemInfo) Then dependenciasExpr.exprComparaNumericos = True

            If itemInfo.pFillsNode IsNot Nothing Then
                If itemInfo.pFillsNode.Length > 0 Then    'Parte izquierda de la expresión binaria
                    Me.ObtenerDependencias(infoStack, itemInfo.pFillsNode(0), dependenciasExpr.depsIzquierda)
                End If
                If itemInfo.pFillsNode.Length > 1 Then    'Parte derecha de la expresión binaria
                    Me.ObtenerDependencias(infoStack, itemInfo.pFillsNode(1), dependenciasExpr.depsDerecha)
                End If
            End If
        End If
        Return dependenciasExpr
    End Function

    ''' <summary>
    ''' True only for the six comparison symbols with exactly two arguments, both numeric. For
    ''' example, A &gt; 3 with A numeric gives True, while A = "x" gives False because the second
    ''' argument is not numeric.
    ''' </summary>
    Private Function ItemInfoEsExprComparacion(itemInfo As SItemInfo) As Boolean
        Dim esComparacion As Boolean = False
        Dim simboloExpr As String = itemInfo.pEval.getSymbol()
        Select Case simboloExpr
            Case "=", "<>", ">", "<", ">=", "<="
                If itemInfo.pArg.Length = 2 AndAlso itemInfo.pArg(0).VCTipus = Galvelor.AlviLia.EVCTipus.eNUMERIC AndAlso itemInfo.pArg(1).VCTipus = Galvelor.AlviLia.EVCTipus.eNUMERIC Then
                    esComparacion = True
                End If
        End Select
        Return esComparacion
    End Function

    Private Sub ObtenerDependencias(infoStack As ItemInfoStack, posicion As Integer, deps As List(Of String))
        ' A negative position marks a missing child, so it contributes no keys.
        If posicion < 0 Then Return

        Dim itemInfo As SItemInfo = infoStack(posicion)
        ' Items already marked as evaluated are skipped together with everything below them, so
        ' their keys are not listed.
        If itemInfo.isEvaluated Then Return

        Dim itemEvaluator As IMathExprItemEvaluator = itemInfo.pEval

        Select Case itemEvaluator.getType()
            ' Plain tokens contribute no keys.
            Case IMathExprItemEvaluator.EItemType.TOKEN

            Case IMathExprItemEvaluator.EItemType.CAMP
                Dim valorCamp As Galvelor.AlviLia.IValorCampExpr = CType(itemEvaluator, Galvelor.AlviLia.IValorCampExpr)

                ' A field reference adds its name, so a field used twice is added twice; the list
                ' keeps duplicates.
                deps.Add(valorCamp.Nom)
            Case IMathExprItemEvaluator.EItemType.OPERATOR
                TratarParsOpFunc(infoStack, itemInfo, deps, False)
            Case IMathExprItemEvaluator.EItemType.FUNCTION
                Dim tratarAccesoClaves As Boolean = False

                ' For a "C" function call, the key access itself is recorded in addition to the
                ' keys in its arguments.
                If itemEvaluator.getSymbol() = "C" Then     '¡No debería depender de la sintaxis elegida en el Compilador! Parche
                    tratarAccesoClaves = True
                End If

                TratarParsOpFunc(infoStack, itemInfo, deps, tratarAccesoClaves)
        End Select
    End Sub

    ''' <summary>
    ''' When tratarAccesoClaves is set, a key string is built from the first argument's text and, if
    ''' there is a third argument, the row number from it. For example, arguments 12, x, 3 give
    ''' "C12;3", and arguments 12, x give "C12". After that, every non-negative child position is
    ''' visited recursively.
    ''' </summary>
    Private Sub TratarParsOpFunc(infoStack As ItemInfoStack, sInfo As SItemInfo, deps As List(Of String), tratarAccesoClaves As Boolean)
        If sInfo.pFillsNode IsNot Nothing Then
            If tratarAccesoClaves Then  '¡No debería depender de la sintaxis elegida en el Compilador! Parche
                Dim valCamp As Galvelor.AlviLia.IValorCampExpr
                Dim strValorCamp As String = ""
                ' -999 means no row argument was given, so no ";row" suffix is appended.
                Dim nFila As Integer = -999

                If sInfo.pArg.Length > 0 Then
                    valCamp = sInfo.pArg(0)
                    strValorCamp = "C" & valCamp.ValStr
                End If

                If sInfo.pArg.Length > 2 Then
                    valCamp = sInfo.pArg(2)
                    nFila = Convert.ToInt32(valCamp.Valor)
                End If

                If Not String.IsNullOrEmpty(strValorCamp) Then
                    deps.Add(strValorCamp & If(nFila <> -999, ";" & nFila.ToString(), ""))
                End If
            End If

            ' Children are visited in pFillsNode order, so keys appear in the list in the order
            ' they occur in the expression tree.
            For i As Integer = 0 To sInfo.pFillsNode.Length - 1
                Dim posParametro As Integer = sInfo.pFillsNode(i)

                If posParametro < 0 Then Continue For

                Me.ObtenerDependencias(infoStack, posParametro, deps)
            Next
        End If
    End Sub

#End Region

End Class

Public Structure DatosFormula
    Public sCodigoFormula As String
    Public lIdFormula As Long
    Public sExpresion As String

    ''' <summary>
    ''' Marks the formula as having no id (-1) and empty text. The constructor calls this so the
    ''' string fields are not Nothing.
    ''' </summary>
    Public Sub Inicializar()
        sCodigoFormula = String.Empty
        lIdFormula = -1
        sExpresion = String.Empty
    End Sub

End Structure

Public Class Formula : Inherits ExpresionEvaluable
    Public datos As DatosFormula

    ''' <summary>
    ''' The FormulasGTC symbols must be loaded here, before any call to CargarCompilarExpresion,
    ''' because compilation uses them.
    ''' </summary>
    Public Sub New()
        Me.datos.Inicializar()

        Me.InicializarSimbolosCompilacion(eTipoSintaxis.FormulasGTC)
    End Sub

    ''' <summary>
    ''' Keeps datos.sExpresion equal to the text just compiled, whether or not it compiled.
    ''' </summary>
    Public Overrides Sub CargarCompilarExpresion(ByVal sExpresion As String, ByVal cuestExp As Galvelor.AlviLia.FormulValor)
        MyBase.CargarCompilarExpresion(sExpresion, cuestExp)
        Me.datos.sExpresion = sExpresion
    End Sub

End Class


Public Structure DatosReglaRelacion
    Public sCodigoReglaRel As String
    Public lIdRegRel As Long
    Public sCodCondicion As String
    Public bAsociadaSi As Boolean
    Public iOrden As Integer

    Public sExpresion As String
    Public iSITU As Integer

    Public sDescReglaReglacion As String
    Public sAyudaDepuracion As String
    Public sAyudaDepuracion2 As String

    Public sDescFormula As String
    Public sDescFormula2 As String
    Public sDescConcepto As String
    Public sDescConcepto2 As String

    ''' <summary>
    ''' A new rule or relation starts with no id (-1), is associated with "yes" (bAsociadaSi True),
    ''' and has order and iSITU set to 0.
    ''' </summary>
    Public Sub Inicializar()
        sCodigoReglaRel = String.Empty
        lIdRegRel = -1
        sCodCondicion = String.Empty
        bAsociadaSi = True
        iOrden = 0
        sExpresion = String.Empty

        iSITU = 0
        sDescReglaReglacion = String.Empty
        sAyudaDepuracion = String.Empty
        sAyudaDepuracion2 = String.Empty
        sDescFormula = String.Empty
        sDescFormula2 = String.Empty
        sDescConcepto = String.Empty
        sDescConcepto2 = String.Empty
    End Sub
End Structure


Public Class ReglaRelacion : Inherits ExpresionEvaluable
    Public datos As DatosReglaRelacion

    ''' <summary>
    ''' bEsRegla selects the rules symbol set; otherwise the relations symbol set is loaded.
    ''' </summary>
    Public Sub New(ByVal bEsRegla As Boolean)
        Me.datos.Inicializar()

        If bEsRegla Then
            Me.InicializarSimbolosCompilacion(eTipoSintaxis.ReglasGTC)
        Else
            Me.InicializarSimbolosCompilacion(eTipoSintaxis.RelacionesGTC)
        End If
    End Sub

    Public Overrides Sub CargarCompilarExpresion(ByVal sExpresion As String, ByVal cuestExp As Galvelor.AlviLia.FormulValor)
        MyBase.CargarCompilarExpresion(sExpresion, cuestExp)
        Me.datos.sExpresion = sExpresion
    End Sub

End Class


Public Class ReglasGlob
    ''' <summary>
    ''' One cached workflow set per questionnaire instance id, filled on the first call to
    ''' CargarReglasCuestionarioDS.
    ''' </summary>
    Private wkfCuestionarios As New Dictionary(Of IDInstCuest, ConjuntosWorkflow)

    Public Sub InicializarWorkflows()
        ' Each cached set is cleared before the dictionary is emptied, so code still holding a
        ' reference sees it empty.
        For Each wkf As ConjuntosWorkflow In Me.wkfCuestionarios.Values
            wkf.Clear()
        Next
        Me.wkfCuestionarios.Clear()
    End Sub

    Public Sub InicializarWorkflowsCuestionario(ByVal idCuest As IDInstCuest)
        If Me.wkfCuestionarios.ContainsKey(idCuest) Then
            ' Removes only the cache entry, without clearing the set, so a caller holding it still
            ' sees its contents; the next load rebuilds it.
            Me.wkfCuestionarios.Remove(idCuest)
        End If
    End Sub

    Public Sub InicializarWorkflowsEmpresa(ByVal sCodEmpresa As String)
        Dim idCuest As IDInstCuest
        ' Keys and values are copied to arrays so entries can be removed inside the loop without
        ' modifying the dictionary while it is being enumerated. The two copies share the same
        ' order, so aWkf(i) belongs to aIDCuest(i). An empty cache gives zero-length arrays and no
        ' iterations.
        Dim aIDCuest(Me.wkfCuestionarios.Count - 1) As IDInstCuest
        Dim aWkf(Me.wkfCuestionarios.Count - 1) As ConjuntosWorkflow

        Me.wkfCuestionarios.Keys.CopyTo(aIDCuest, 0)
        Me.wkfCuestionarios.Values.CopyTo(aWkf, 0)

        For i As Integer = 0 To aIDCuest.Length - 1
            idCuest = aIDCuest(i)
            If sCodEmpresa = idCuest.COD_ID_EMPRESA Then
                aWkf(i).Clear()
                Me.wkfCuestionarios.Remove(idCuest)
            End If
        Next
    End Sub

    Public Function CargarReglasCuestionarioDS(ByVal idCuest As IDInstCuest, ByVal cuest As Galvelor.AlviLia.FormulValor, _
                                              ByVal dsInstCuest As Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom, _
                                              ByVal dsWkf As DSTWorkflowDepuracion) As ConjuntosWorkflow
        ' A cached set is returned as is, so the datasets passed on later calls for the same id
        ' are ignored until the entry is removed.
        Dim wkfCuest As ConjuntosWorkflow = Me.ObtenerWorkflowCuestionario(idCuest)

        If wkfCuest Is Nothing Then
            wkfCuest = New ConjuntosWorkflow()
            ' The rules are loaded before the explanations, and the set is cached only after both
            ' loads have run.
            wkfCuest.CargarReglasCuestionarioDS(dsWkf, cuest)
            wkfCuest.CargarExplicacionesCuestionarioDS(idCuest, dsInstCuest)

            Me.wkfCuestionarios.Add(idCuest, wkfCuest)
        End If

        Return wkfCuest
    End Function

    ''' <summary>
    ''' Returns Nothing when the id has not been loaded or has been removed.
    ''' </summary>
    Public Function ObtenerWorkflowCuestionario(ByVal idCuest As IDInstCuest) As ConjuntosWorkflow
        Dim wkfCuest As ConjuntosWorkflow

        If Me.wkfCuestionarios.ContainsKey(idCuest) Then
            wkfCuest = Me.wkfCuestionarios.Item(idCuest)
        Else
            wkfCuest = Nothing
        End If

        Return wkfCuest
    End Function


End Class

#Region "Enumerados"

''' <summary>
''' Only the member names matter to the compiler, because InicializarSimbolosCompilacion passes them
''' as strings.
''' </summary>
Public Enum eTipoSintaxis
    ReglasGTC
    RelacionesGTC
    CondicionesGTC
    FormulasGTC
End Enum

#End Region
