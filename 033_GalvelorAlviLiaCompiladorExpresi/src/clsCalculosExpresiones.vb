Imports Galvelor.AlviLia.Expresions
Imports Galvelor.AlviLia.AlviLiaConfig


Public Enum eRESULTADO_EVALUACION
 CIERTO = 1
 FALSO = 0
 NO_EVALUABLE = -1
    NO_COMPILADA = -2
    CONDICION_INCUMPLIDA = 2
    ' Otras grafías de los llamadores
    VERDADERO = CIERTO
    Cumplida = CIERTO
    Cumplido = CIERTO
    NoCumplida = FALSO
    Incumplido = FALSO
    ERROR_EVALUACION = NO_EVALUABLE
    ErrEval = NO_EVALUABLE
    NA = NO_EVALUABLE
    NoEvaluable = NO_EVALUABLE
    NoEvaluada = NO_EVALUABLE
    VARIABLE_SIN_VALOR = NO_EVALUABLE
    ERROR_COMPILACION = NO_COMPILADA
    ErrCompila = NO_COMPILADA
    [ERROR] = NO_COMPILADA
    ErrorEnExpresion = NO_COMPILADA
    NoEvaluado = NO_COMPILADA
    ReglaNoLanzada = CONDICION_INCUMPLIDA
    ErrorEnCondiciones = CONDICION_INCUMPLIDA
    ObligatorioNoEvaluado = CONDICION_INCUMPLIDA
    ELIMINADA = CONDICION_INCUMPLIDA
End Enum

Public Class clsCompiladorExpresiones
    Private fuMap As FunctionMap
    Private opMap As OperatorMap
    Private prefixos As List(Of String)
    ''' <summary>
    ''' Holds the last compiled expression. Evaluar and the left/right value readers work on
    ''' that state, so a compile must come first on the same instance.
    ''' </summary>
    Protected parseExp As CParseExpr = New CParseExpr

    Public Property MapaFunciones() As FunctionMap
        Get
            Return fuMap
        End Get
        Set(ByVal value As FunctionMap)
            fuMap = value
        End Set
    End Property

    Public Property MapaOperadores() As OperatorMap
        Get
            Return opMap
        End Get
        Set(ByVal value As OperatorMap)
            opMap = value
        End Set
    End Property

    Public Property Prefijos() As List(Of String)
        Get
            Return prefixos
        End Get
        Set(ByVal value As List(Of String))
            prefixos = value
        End Set
    End Property

    Public Sub CargarOperadoresFunciones(ByVal sSeccion As String)
        MapaFunciones = ExprItemsSingleton.DaMapaFunciones(sSeccion)
        MapaOperadores = ExprItemsSingleton.DaMapaOperadores(sSeccion)
        prefixos = ExprItemsSingleton.DaPrefijos(sSeccion)
    End Sub

    ''' <summary>
    ''' Returns Nothing, not an empty set, when parsing fails. Other exceptions propagate.
    ''' </summary>
    Public Overridable Function DependenciasSinCompilar(ByVal fv As FormulValor) As IDependencies
        Dim dep As IDependencies = Nothing
        Try
            dep = parseExp.GetDependencies(fv)
        Catch ex As ParsingException
        End Try
        Return dep
    End Function

    ''' <summary>
    ''' Any exception while compiling gives an empty Dependencies. On success the dependencies
    ''' come from the state parseExp keeps after compiling.
    ''' </summary>
    Public Overridable Function Dependencias(ByVal sExpresion As String, ByVal fv As FormulValor) As IDependencies
        Try
            parseExp.CompilaExpressioAdv(fv, fuMap, opMap, prefixos, sExpresion)
        Catch ex As Exception
            Return New Dependencies
        End Try
        '
        Return parseExp.GetDependencies(fv)
    End Function

    ''' <summary>
    ''' Compila si esposible la expresión.
    ''' </summary>
    ''' <param name="sExpresion">La cadena de caracteres a compilar.</param>
    ''' <param name="fv">El formulario con los controles permitidos por la expresión.</param>
    ''' <param name="iPosError">En el parámetro iPosError se devuelve la posición en la que se ha producido el 
    ''' primer error de compilación. Si no se ha producido ningún error se devuelve 0.</param>
    ''' <param name="sErrorCompilacion">En el parámetro sErrorCompilacion se devuelve la descripción del primer
    ''' error encontrado en la compilación. Si no se encuentra ningún error se devuelva: "".</param>
    ''' <returns>False si no se ha podido compilar o true si la cadena se ha compilado.</returns>
    Public Overridable Function CompilarExpresion(ByVal sExpresion As String, ByVal fv As FormulValor, ByRef iPosError As Integer, ByRef sErrorCompilacion As String) As Boolean
        Try
            ' iPosError = 0 together with an empty message means there was no error.
            iPosError = 0
            sErrorCompilacion = ""
            If sExpresion = "" Then
                sErrorCompilacion = "No se ha definido ninguna expresión."
                Return False
            End If
            ' prefixos is not checked here and is passed on as it is, even if it is Nothing.
            If fuMap Is Nothing Or opMap Is Nothing Then
                sErrorCompilacion = "No se han cargado las palabras clave ni los operadores admitidos por el compilador."
                Return False
            End If
            If fv Is Nothing Then
                sErrorCompilacion = "Se debe especificar un formulario con las variables admitidas."
                Return False
            End If
            parseExp.CompilaExpressio(fv, fuMap, opMap, prefixos, sExpresion)
            Return True
        Catch p_ex As ParsingException
            iPosError = p_ex.m_data.pos
            Dim msg As String = ParsingException.EParsingExceptionID2Str(p_ex.m_data.id)
            If Not p_ex.m_data.helpString Is Nothing Then
                Dim str As String = p_ex.m_data.helpString
                ' The help text is added on a new line only when it differs from the generic
                ' message for the error id.
                If str <> msg Then
                    sErrorCompilacion = msg & vbNewLine + str
                Else
                    sErrorCompilacion = msg
                End If
            Else
                sErrorCompilacion = msg
            End If
            Return False
        End Try
    End Function

    Public Overridable Function ObtenerPilaEjecucionExpresion(ByVal sExpresion As String, ByVal fv As FormulValor, ByVal evaluarFuncionesConstantes As Boolean) As ItemInfoStack
        Dim normDataStack As ItemInfoStack
        Try
            normDataStack = parseExp.CompilaObtePilaExecucioExpressio(fv, fuMap, opMap, prefixos, sExpresion, evaluarFuncionesConstantes)
        Catch p_ex As ParsingException
            normDataStack = Nothing
        End Try
        '
        Return normDataStack
    End Function

End Class

''' <summary>
''' Clase que se encarga de evaluar expresiones numéricas que pueden incluir referencias a cálculos que ya han sido evaluados.
''' </summary>
Public Class clsEvaluadorExpresiones
    Inherits clsCompiladorExpresiones

    ''' <summary>
    ''' Construye una nueva instancia del evaluador de expresiones.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Evalua un campo o expresión numérica en función de los valores de otros campos contenidos en el formulario facilitado.
    ''' La expresión devuelve cierto o falso en función del valor y del operador utilizado.
    ''' </summary>
    ''' <param name="fv">El formulario con los valores de los campos</param>
    ''' <returns>eRESULTADO_EVALUACION.CIERTO o eRESULTADO_EVALUACION.FALSO según el valor devuelto
    ''' por la evaluación de la expresión o eRESULTADO_EVALUACION.NO_EVALUABLE si la evaluación produce una excepción.
    ''' </returns>
    Public Function Evaluar(ByVal fv As FormulValor, ByRef valor As IValorCampExpr) As eRESULTADO_EVALUACION
        ' Any non-zero Exception code leaves NO_EVALUABLE. NO_COMPILADA and
        ' CONDICION_INCUMPLIDA are never returned here.
        Dim resultadoEvaluacion As eRESULTADO_EVALUACION = eRESULTADO_EVALUACION.NO_EVALUABLE
        ' valor is always assigned, even when the result is NO_EVALUABLE, so callers can
        ' inspect the exception code.
        valor = parseExp.evaluate(fv)
        If valor.Exception = 0 Then
            ' Any non-zero value counts as true. For example, -3 gives CIERTO.
            If valor.Valor = 0 Then
                resultadoEvaluacion = eRESULTADO_EVALUACION.FALSO
            Else
                resultadoEvaluacion = eRESULTADO_EVALUACION.CIERTO
            End If
        End If
        '
        Evaluar = resultadoEvaluacion
    End Function


    ''' <summary>
    ''' Devuelve la parte izquierda del cálculo de la expresión compilada y evaluada. Con propósito de depuración.
    ''' </summary>
    ''' <returns>El ValorCampExpr que inicialmente se devuelve en la evaluación.</returns>
    Public Function ValorCampExprParteIzquierda() As IValorCampExpr
        Return parseExp.ValorFill(-1, 0)
    End Function

    ''' <summary>
    ''' A missing value gives "", which cannot be told apart from an empty string value.
    ''' </summary>
    Public Function ValorCalculoParteIzquierda() As String
        Dim val As IValorCampExpr = parseExp.ValorFill(-1, 0)
        If val IsNot Nothing Then
            Return val.ValStr
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' A missing value gives 0, which cannot be told apart from a real zero.
    ''' </summary>
    Public Function ValorCalculoParteIzquierdaNum() As Decimal
        Dim val As IValorCampExpr = parseExp.ValorFill(-1, 0)
        If val IsNot Nothing Then
            Return val.Valor
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Devuelve la parte derecha del cálculo de la expresión evaluada (con propósito de depuración).
    ''' </summary>
    ''' <returns>El ValorCampExpr que inicialmente se devuelve en la evaluación.</returns>
    Public Function ValorCampExprParteDerecha() As IValorCampExpr
        Return parseExp.ValorFill(-1, 1)
    End Function

    ''' <summary>
    ''' A missing value gives "", which cannot be told apart from an empty string value.
    ''' </summary>
    Public Function ValorCalculoParteDerecha() As String
        Dim val As IValorCampExpr = parseExp.ValorFill(-1, 1)
        If val IsNot Nothing Then
            Return val.ValStr
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' A missing value gives 0, which cannot be told apart from a real zero.
    ''' </summary>
    Public Function ValorCalculoParteDerechaNum() As Decimal
        Dim val As IValorCampExpr = parseExp.ValorFill(-1, 1)
        If val IsNot Nothing Then
            Return val.Valor
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Checks one expression that contains several breakdown functions. Each entry in
''' FuncionesDesglose maps a function name to the form its part is checked against.
''' </summary>
Public Class clsDesgloseExpresiones
    Inherits clsCompiladorExpresiones

    Dim desglose As System.Collections.Hashtable = New Collections.Hashtable
    Dim precomp As CTokenizer = New CTokenizer()

    Public Shadows Property FuncionesDesglose() As System.Collections.Hashtable
        Get
            Return desglose
        End Get
        Set(ByVal value As System.Collections.Hashtable)
            desglose = value
            ' Re-tokenizes only when an expression is already set and an operator map is
            ' loaded.
            If precomp.Expressio.Length > 0 And Not MapaOperadores Is Nothing Then
                Precompila()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows: only assignments made through a clsDesgloseExpresiones reference re-tokenize.
    ''' CargarOperadoresFunciones assigns the base property and does not.
    ''' </summary>
    Public Shadows Property MapaOperadores() As operatorMap
        Get
            Return MyBase.MapaOperadores
        End Get
        Set(ByVal value As operatorMap)
            MyBase.MapaOperadores = value
            If precomp.Expressio.Length > 0 Then
                Precompila()
            End If
        End Set
    End Property

    Public Shadows Property Expresion() As String
        Get
            Return precomp.Expressio
        End Get
        Set(ByVal value As String)
            ' Setting the same text again skips re-tokenizing. Tokens are only rebuilt when an
            ' operator map is loaded.
            If value <> precomp.Expressio Then
                precomp.Expressio = value
                If Not MapaOperadores Is Nothing Then
                    Precompila()
                End If
            End If
        End Set
    End Property

    Private Sub Precompila()
        precomp.PreTokenize(MapaOperadores)
    End Sub

    ''' <summary>
    ''' Builds a copy of the expression in which only the breakdown function named by str stays
    ''' compilable. Every change keeps the length, so compile error positions still point into
    ''' the original text.
    ''' </summary>
    Private Function StringCompilar(ByVal str As String) As System.Text.StringBuilder
        Dim tt As Token, nps As Integer = 0, npe As Integer = 0, dentroFuncion As Boolean = False

        Dim ss As New System.Text.StringBuilder(precomp.Expressio)

        ' With one breakdown function or none, nothing is replaced and the expression comes
        ' back unchanged.
        If FuncionesDesglose.Count <= 1 Then Return ss

        ' Cambiar los trozos de funciones de desglose a dummys que se puedan compilar.
        For i As Integer = 0 To precomp.TokenCount() - 1
            tt = precomp.GetToken(i)
            If dentroFuncion Then ' Si estamos dentro de un trozo interno de una función ...
                ' Nested parentheses are counted so that the blanking stops at the parenthesis
                ' that closes the call itself.
                If tt.tipus = Token.EtipusToken.tt_PARENTESIS_O Then nps += 1
                If tt.tipus = Token.EtipusToken.tt_PARENTESIS_T Then
                    nps = nps - 1
                End If
                If nps = 0 Then ' Si la función termina aquí ...
                    For j As Integer = npe To tt.pos
                        ss(j) = " "c ' Cerrar la palabra de la función que se analiza, sea o no la del desglose.
                    Next
                    dentroFuncion = False ' la función ha acabado.
                End If
            Else
                If FuncionesDesglose.Contains(tt.token) Then ' Si es una de las funciones ...
                    ' Only the matching name is blanked, leaving its argument as a plain
                    ' parenthesised expression. For example, with str = "B", "B(x)" becomes "
                    ' (x)".
                    If str = tt.token Then ' Si tiene el mismo nombre que el que buscamos ...
                        For j As Integer = 0 To str.Length - 1
                            ss(tt.pos + j) = " "c ' Quitar
                        Next
                    Else
                        ' Any other breakdown call is reduced to a single "0", and the rest of
                        ' it is blanked below. For example, "C(x+1)" becomes "0     ".
                        ss(tt.pos) = "0"c ' Transformar todo lo menos en ceros.
                        dentroFuncion = True
                        npe = tt.pos + 1
                    End If
                End If
            End If
        Next

        ' If the expression ends inside an unclosed call, everything after its leading "0" is
        ' blanked.
        If dentroFuncion Then
            For j As Integer = npe To ss.Length - 1
                ss(j) = " "c ' Cerrar la palabra de la expresión incompleta que queda.
            Next
        End If

        Return ss
    End Function

    Public Function StringDesglose(ByVal str As String) As String
        Dim enEspacios As Boolean = False
        Dim ss As System.Text.StringBuilder = StringCompilar(str)
        ' Runs of spaces collapse to one space. Scanning backwards means removing a character
        ' never shifts the positions still to be visited. For example, "0      +(x)" becomes
        ' "0 +(x)".
        For i As Integer = ss.Length - 1 To 0 Step -1
            If enEspacios Then
                If ss(i) = " "c Then
                    ss.Remove(i, 1)
                Else
                    enEspacios = False
                End If
            Else
                If ss(i) = " "c Then
                    enEspacios = True
                End If
            End If
        Next
        Return ss.ToString
    End Function

    ''' <summary>
    ''' Unlike StringDesglose, this keeps the blanks, so positions match the original
    ''' expression.
    ''' </summary>
    Public Function Desglosar(ByVal subtipo As String) As String
        Return StringCompilar(subtipo).ToString
    End Function

    ''' <summary>
    ''' Devuelve las dependencias de una expresión en relación al componente de formulario activo
    ''' </summary>
    ''' <param name="sExpresion">La expresión a analizar</param>
    ''' <param name="fv">El componente de formulario activo con las variables.</param>
    ''' <returns>Un objeto IDependencies con los resultados.</returns>
    Public Overrides Function Dependencias(ByVal sExpresion As String, ByVal fv As FormulValor) As IDependencies
        Dim dep As Dependencies = New Dependencies
        ' Setting Expresion first brings the tokens used by StringCompilar up to date with
        ' sExpresion.
        Expresion = sExpresion
        ' At least one breakdown must be defined, otherwise this throws.
        If desglose.Count = 0 Then Throw New Exception("Se está intentando compilar con desgloses sin desgloses definidos")
        For Each d As DictionaryEntry In desglose
            ' A single breakdown uses the expression as written, against that entry's form.
            If desglose.Count = 1 Then
                Return MyBase.Dependencias(sExpresion, CType(d.Value, FormulValor))
            Else
                ' With several breakdowns, each key's version is analysed against its own form
                ' and the results are merged.
                dep.Add(MyBase.Dependencias(StringCompilar(d.Key.ToString).ToString, CType(d.Value, FormulValor)))
            End If
        Next
        Return dep
    End Function


    Public Overrides Function DependenciasSinCompilar(fv As FormulValor) As IDependencies
        Dim dep As Dependencies = New Dependencies
        If desglose.Count = 0 Then Throw New Exception("Se está intentando compilar con desgloses sin desgloses definidos")

        For Each d As DictionaryEntry In desglose
            If desglose.Count = 1 Then
                ' Here the expression is whatever was last assigned to Expresion, because fv
                ' is not used.
                Return MyBase.Dependencias(StringCompilar(d.Key.ToString).ToString, CType(d.Value, FormulValor))
            Else
                dep.Add(MyBase.Dependencias(StringCompilar(d.Key.ToString).ToString, CType(d.Value, FormulValor)))
            End If
        Next
        Return dep
    End Function


    ''' <summary>
    ''' Compila si esposible la expresión. Como la expresión puede incluir un desglose del que desconocemos los valores,
    ''' simplemente comprobamos que, haciendo sustituciones por cadenas de ceros de igual longitud, la expresión es compilable.
    ''' </summary>
    ''' <param name="sExpresion">La cadena de caracteres a compilar.</param>
    ''' <param name="fv">El formulario con los controles permitidos por la expresión.</param>
    ''' <param name="iPosError">En el parámetro iPosError se devuelve la posición en la que se ha producido el 
    ''' primer error de compilación. Si no se ha producido ningún error se devuelve 0.</param>
    ''' <param name="sErrorCompilacion">En el parámetro sErrorCompilacion se devuelve la descripción del primer
    ''' error encontrado en la compilación. Si no se encuentra ningún error se devuelva: "".</param>
    ''' <returns>False si no se ha podido compilar o true si la cadena se ha compilado.</returns>
    Public Overrides Function CompilarExpresion(ByVal sExpresion As String, ByVal fv As FormulValor, ByRef iPosError As Integer, ByRef sErrorCompilacion As String) As Boolean
        ' Setting Expresion first is required so that StringCompilar tokenizes this expression
        ' and not the previous one.
        Expresion = sExpresion
        If desglose.Count = 0 Then Throw New Exception("Se está intentando compilar con desgloses sin desgloses definidos")
        For Each d As DictionaryEntry In desglose
            If desglose.Count = 1 Then
                Return MyBase.CompilarExpresion(sExpresion, CType(d.Value, FormulValor), iPosError, sErrorCompilacion)
            Else
                ' Stops at the first breakdown that fails. Hashtable order is unspecified, so
                ' which failure is reported first is not fixed.
                If Not MyBase.CompilarExpresion(StringCompilar(d.Key.ToString).ToString, CType(d.Value, FormulValor), iPosError, sErrorCompilacion) Then Return False
            End If
        Next
        Return True
    End Function

End Class
