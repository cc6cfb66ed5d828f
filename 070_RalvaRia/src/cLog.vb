Imports System.Reflection
Imports System.Text
Imports RalvaRia.Util.Formato
Imports RalvaRia.Util.Ficheros
Imports System.IO
''' <summary>
''' Clase para la gestión de logs
''' </summary>
''' <remarks>
''' <para>
''' Al instanciar la clase se debe pasar el path completo del fichero de log,
''' pero este path puede No existir (en ese caso se crea el fichero vacío al instanciar)
''' </para>
''' </remarks>
Public Class cLog

#Region "Declaraciones"

    Private _sbLog As StringBuilder

    Private _ficheroLog As String

    Private _logdetallado As Boolean

    ' Log para posterior acceso externo de cliente (por ejemplo)
    Private _sbLogerrores As StringBuilder

    ''' <summary>
    ''' Si se quieren tener en los nombres de todos los ensamblados el mismo prefijo, permite su tratamiento
    ''' </summary>
    ''' <remarks></remarks>
    Private _prefijonombresensamblados As String = ""
    ''' <summary>
    ''' Indica si se realiza log a fichero cada vez que se incluye código en el log (log no detallado, podría haber problemas de rendimiento)
    ''' </summary>
    ''' <remarks></remarks>
    Private _forzarescriturainmediata As Boolean = True
    ''' <summary>
    ''' Número de líneas a mostrar en el log detallado
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _knumerolineaslogdetallado As Integer = 100
    ''' <summary>
    ''' Lista para acumulación de logs
    ''' </summary>
    ''' <remarks></remarks>
    Private _listalineaslogdetallado As New List(Of String)
    ''' <summary>
    ''' Posición (1..100) de la línea del log se está sobreescribiendo con el log actual
    ''' </summary>
    ''' <remarks></remarks>
    Private _numerolineaactuallogdetallado As Integer = 0
    Private _megastamaniomaximo As Integer = 0

    ''' <summary>
    ''' Versión (para mostrarla en las trazas)
    ''' </summary>
    ''' <remarks></remarks>
    Private _version As String = ""

#End Region

#Region "Declaraciones (Clases anidadas)"

    Public Enum enumNivelLog
        ' Hay que poner 1,2,3 y 4 para evitar que el "Paddig" haga que la longitud del texto sea mayor en el texto generado
        ' en la función FormatearLineaLog (prefijo en las líneas de información de log)
        SoloInfo = 1
        Normal = 2
        ErrorControlado = 3
        Excepcion = 4
    End Enum

#End Region

#Region "Métodos"
    Public Sub New(pFicheroLog As String)
        ' Crear log
        _ficheroLog = pFicheroLog
        ' InicializaLog must run before the file is created, because creating it writes the
        ' version header through _sbLog.
        InicializaLog()
        IncicializaLogUsuario()
        ' Crear fichero si no existe
        If Not ValorNulo(pFicheroLog) Then CrearFicheroSiNoExiste(pFicheroLog)

    End Sub

    Public Sub New(pFicheroLog As String, PrefijoNombresEnsamblados As String)
        ' Crear log
        _ficheroLog = pFicheroLog
        _prefijonombresensamblados = PrefijoNombresEnsamblados
        ' Same order as the other constructor: _sbLog must exist before CrearFicheroSiNoExiste
        ' runs.
        InicializaLog()
        IncicializaLogUsuario()
        ' Crear fichero si no existe
        If Not ValorNulo(pFicheroLog) Then CrearFicheroSiNoExiste(pFicheroLog)
    End Sub

    Private Sub CrearFicheroSiNoExiste(PathFichero As String)
        Try
            If ValorNulo(PathFichero) Then
                Exit Sub
            End If
            If Not File.Exists(PathFichero) Then
                Using stream = New FileStream(PathFichero, FileMode.Create)
                End Using
                ' The empty file is created first, so the nested LogAFichero call back into this
                ' method finds it and does not re-enter here. Every newly created file therefore
                ' starts with the version header.
                LogVersionesEnsamblados()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Obtenemos el nombre de la función que nos llama
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DameNombreMetodoOrigen() As String
        Dim nombreFuncion As String = ""
        Dim FramesSaltar As Integer = 0
        Try
            Dim stackFrame As StackFrame
            ' Walk up the stack, skipping every frame whose name contains any of these substrings
            ' in any case. The name reported is the first caller outside the logging and error
            ' helpers. Because "LOG" is in the list, a caller whose own name contains "log" is
            ' skipped too, and its caller is reported instead. If the walk fails, the catch
            ' returns the last examined name without its type.
            Do
                FramesSaltar += 1
                stackFrame = New StackFrame(FramesSaltar)
                nombreFuncion = stackFrame.GetMethod().Name
            Loop Until Not nombreFuncion.ToUpper.Contains("GestionError".ToUpper) AndAlso
                        Not nombreFuncion.ToUpper.Contains("FicheroLog".ToUpper) AndAlso
                        Not nombreFuncion.ToUpper.Contains("FicheroLogUsu".ToUpper) AndAlso
                        Not nombreFuncion.ToUpper.Contains("FicheroLogIns".ToUpper) AndAlso
                        Not nombreFuncion.ToUpper.Contains("RetornoConError".ToUpper) AndAlso
                        Not nombreFuncion.ToUpper.Contains("RetornoExcepcion".ToUpper) AndAlso
                    Not nombreFuncion.ToUpper.Contains("Log".ToUpper) AndAlso
                    Not nombreFuncion.ToUpper.Contains("Transaccion".ToUpper) AndAlso
                    Not nombreFuncion.ToUpper.Contains("MEN_".ToUpper) AndAlso
                    Not nombreFuncion.ToUpper.Contains("AbrirGFTXT".ToUpper)
            If FramesSaltar > 0 Then
                nombreFuncion = stackFrame.GetMethod.DeclaringType.FullName & "." & nombreFuncion
            End If
            Return nombreFuncion
        Catch ex As Exception
            Return nombreFuncion
        End Try
    End Function

    ''' <summary>
    ''' Obtenemos la pila de llamadas
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DamePilaLlamadas() As String
        Dim CompletoNamespaceFuncion As String = ""
        Dim Pila As String = ""
        Dim FramesSaltar As Integer = 0
        Try
            ' Frame 1 is LogExcepcion itself. If the stack has fewer frames, the resulting
            ' exception ends the walk and the frames gathered so far are returned.
            For FramesSaltar = 1 To 8 ' <--- FramesSaltar = 1 To ..... Cantidad de métodos que queremos sacar en el stack trace
                Dim stackFrame = New StackFrame(FramesSaltar)
                CompletoNamespaceFuncion = stackFrame.GetMethod.DeclaringType.FullName & "." & stackFrame.GetMethod().Name

                Pila &= "[" & CompletoNamespaceFuncion & "]"
            Next

            Return Pila
        Catch ex As Exception
            Return Pila
        End Try
    End Function

    Public Property LogDetallado As Boolean
        Set(ByVal value As Boolean)
            _logdetallado = value
        End Set
        Get
            Return _logdetallado
        End Get
    End Property

    Public Property FicheroLog As String
        Set(ByVal value As String)
            If Not ValorNulo(value) Then
                ' Empty values are ignored and the current file is kept. For a new path, the file
                ' and its version header are created only when the path differs from the current
                ' one.
                Dim cambiaFichero As Boolean = (value <> _ficheroLog)
                _ficheroLog = value
                If cambiaFichero Then CrearFicheroSiNoExiste(value)
            End If
        End Set
        Get
            Return _ficheroLog
        End Get
    End Property

    ''' <summary>
    ''' Permite establecer si se quiere o no que cada vez que se incluya algo en el log se haga una escritura (lo hace más lento)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ForzarEscrituraInmediata As Boolean
        Set(ByVal value As Boolean)
            _forzarescriturainmediata = value
            ' Turning immediate writing off also forces detailed mode, so every level, INFO
            ' included, accumulates in _sbLog until LogAFichero is called. Setting it True again
            ' leaves LogDetallado unchanged.
            If value = False Then
                ' Si NO se fuerza la escritura, dejamos log detallado
                _logdetallado = True
            End If
        End Set
        Get
            Return _forzarescriturainmediata
        End Get
    End Property

    ''' <summary>
    ''' Añadir información en el log sobre versiones de los ensamblados
    ''' </summary>
    ''' <param name="Prefijo">Se añaden los ensamblados que empiecen por el prefijo pasado</param>
    ''' <remarks></remarks>
    Public Sub LogVersionesEnsamblados(Optional Prefijo As String = "")

        Dim Texto As String
        Dim Informacion As String = ""
        Dim Valido As Boolean

        Dim allAssemblies() As Reflection.Assembly
        allAssemblies = AppDomain.CurrentDomain.GetAssemblies()
        For Each a As Reflection.Assembly In allAssemblies
            Valido = False
            ' Sip*
            If a.FullName.ToUpper.StartsWith("SIP") Then Valido = True
            If a.FullName.ToUpper.StartsWith("RBMNET") Then Valido = True
            If a.FullName.ToUpper.StartsWith("RENTERIX") Then Valido = True
            ' Si Prefijo en Nulo, toma el establecido a nivel de clase
            If ValorNulo(Prefijo) Then Prefijo = _prefijonombresensamblados
            If Not ValorNulo(Prefijo) Then
                ' Only the assembly name is upper-cased, so Prefijo must be given in upper case to
                ' match. An empty Prefijo falls back to the class-level prefix.
                If a.FullName.ToUpper.StartsWith(Prefijo) Then Valido = True
            End If
            If Valido Then
                If Informacion <> "" Then Informacion = Informacion & " "
                Informacion = Informacion & "[" & a.GetName.Name & " " & a.GetName.Version.ToString & "]"
            End If
        Next

        Texto = Environment.NewLine
        Texto &= StrDup(200, "-") & Environment.NewLine
        Texto &= Informacion & Environment.NewLine
        Texto &= StrDup(200, "-") & Environment.NewLine

        ' Insertar al principio del log
        _sbLog.Insert(0, Texto)
        ' The header goes in front of any pending text and is written at once. InicializaLog then
        ' also clears the ring buffer, so a new file or a rotation starts with an empty replay.
        LogAFichero()
        InicializaLog()

    End Sub

    Public Sub LogInicioBloque(Texto As String)
        Log(enumNivelLog.Normal, StrDup(50, "-") & "INICIO " & Texto)
    End Sub
    Public Sub LogFinBloque()
        Log(enumNivelLog.Normal, StrDup(50, "-") & "FIN")
    End Sub

    Public Sub VaciarFicheroLog()
        Try
            If ValorNulo(_ficheroLog) Then
                Exit Sub
            End If
            ' Opening with append False truncates the file. _sbLog and the ring buffer are left as
            ' they are.
            Using sw As StreamWriter = New StreamWriter(_ficheroLog, False)
                sw.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Añadir información al log
    ''' </summary>
    ''' <param name="NivelLog"></param>
    ''' <param name="Texto"></param>
    ''' <param name="IdentificadorElemento">Identificador del elemento procesado</param>
    ''' <remarks></remarks>
    Public Sub Log(NivelLog As enumNivelLog, Texto As String, Optional IdentificadorElemento As String = "")
        Try
            Dim TextoAux As String = FormatearLineaLog(NivelLog, Texto, IdentificadorElemento)

            ' Formatting failed, so the line is dropped without touching the error buffer or the
            ' ring.
            If TextoAux = "" Then Exit Sub

            'Añadir linea al log de usuario si es aue tiene errores, etc.
            Select Case NivelLog
                Case enumNivelLog.ErrorControlado
                    ' The error buffer receives the raw text, without timestamp or prefixes.
                    _sbLogerrores.Append(String.Format("{0}{1}", Texto, Environment.NewLine))
                Case enumNivelLog.Excepcion
                    _sbLogerrores.Append(String.Format("{0}{1}", Texto, Environment.NewLine))
                Case enumNivelLog.SoloInfo
                Case enumNivelLog.Normal
            End Select

            ' The ring buffer is filled only in this branch, so with LogDetallado True there is
            ' nothing for EscribirLogDetallado to replay.
            If Not _logdetallado Then
                ' No log detallado
                If _numerolineaactuallogdetallado < _knumerolineaslogdetallado Then
                    ' The counter cycles 1..100 and names the slot being written. The 101st line
                    ' resets it to 1 and overwrites index 0.
                    _numerolineaactuallogdetallado += 1
                Else
                    ' Resetear
                    _numerolineaactuallogdetallado = 1
                End If
                'Incluir línea al final de la lista (si la lista tiene menos elementos que los especificados)
                If _listalineaslogdetallado.Count < _knumerolineaslogdetallado Then
                    _listalineaslogdetallado.Add(TextoAux)
                Else
                    _listalineaslogdetallado.Item(_numerolineaactuallogdetallado - 1) = TextoAux
                End If
                ' Without detailed logging, INFO lines reach only the ring buffer. They get to the
                ' file only when EscribirLogDetallado replays it.
                If NivelLog <> enumNivelLog.SoloInfo Then
                    'Añadir al log sólo si NO es línea información
                    _sbLog.Append(TextoAux)

                    If _forzarescriturainmediata Then
                        LogAFichero()
                    End If
                End If
            Else
                ' Log detallado
                _sbLog.Append(TextoAux)

                If _forzarescriturainmediata Then
                    LogAFichero()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Imprime saltos de linea, por defecto 1
    ''' </summary>
    ''' <param name="NumeroDeSaltosDeLinea"></param>
    ''' <remarks></remarks>
    Public Sub LogSaltosDeLinea(Optional NumeroDeSaltosDeLinea As Integer = 1)
        For veces As Integer = 1 To NumeroDeSaltosDeLinea
            ' Blank lines go straight to _sbLog, bypassing the ring buffer, and reach the file
            ' with the next LogAFichero.
            _sbLog.Append(Environment.NewLine)
        Next
    End Sub

    Private Function FormatearLineaLog(NivelLog As enumNivelLog, Texto As String, Optional IdentificadorElemento As String = "") As String
        Try
            Dim fecha As String
            Dim LineaCompleta As String
            Dim identificador As String
            Dim posicionTexto As Integer
            Dim NombreFuncion As String
            'Formateamos la línea para dejarla estéticamente mejor
            'Necesitamos saber el tamaño del prefijo del log para formatear la salida del texto correctamente
            fecha = "[" & Now.ToString("dd/MM/yyyy HH:mm:ss.fff") & "]"
            If ValorNulo(_version) Then _version = "-.-.-.0"
            If CadenaRepeticionesSubcadena(_version, ".") = 3 AndAlso _version.EndsWith(".0") Then _version = _version.Substring(0, _version.Length - 2)
            identificador = "[v" & _version & "]"
            posicionTexto = 26 + identificador.Length + 1 + 60 + 3 + 10 + 2
            ' El + 3 porque el texto siempre tiene prefijos 3 espacios al principio+  El + 10 es el ajuste del prefijo de tipo de línea de log
            NombreFuncion = DameNombreMetodoOrigen()
            If Not ValorNulo(IdentificadorElemento) Then
                Texto = IdentificadorElemento & vbCrLf & Texto
            End If
            ' Suprimir dobles saltos de línea
            Texto = Texto.Replace(vbCrLf & vbCrLf, vbCrLf)
            ' Quitar retornos de carro del principio y final y retornos de carro más espacio
            While Texto.EndsWith(Environment.NewLine)
                Texto = Texto.Substring(0, Texto.Length - Environment.NewLine.Length)
            End While
            ' Loops because one pass removes only one leading space per line.
            While Texto.Contains(vbCrLf & " ")
                Texto = Texto.Replace(vbCrLf & " ", vbCrLf)
            End While
            Texto = Texto.Replace(Environment.NewLine, Environment.NewLine & " ".PadRight(posicionTexto))
            ' Longer names keep their rightmost 60 characters, so the method name survives and the
            ' start of the namespace is cut.
            If NombreFuncion.Length > 60 Then NombreFuncion = "[" & Right(NombreFuncion, 60) & "]" Else NombreFuncion = "[" & NombreFuncion.PadRight(60) & "]"
            Select Case NivelLog
                Case enumNivelLog.SoloInfo
                    Texto = "[INFO".PadRight(10) & "] " & Texto
                Case enumNivelLog.Normal
                    Texto = "[LOG".PadRight(10) & "] " & Texto
                Case enumNivelLog.ErrorControlado
                    Texto = "[ERROR".PadRight(10) & "] " & Texto
                Case enumNivelLog.Excepcion
                    Texto = "[EXCEPCION".PadRight(10) & "] " & Texto
            End Select
            LineaCompleta = fecha & " " & identificador & " " & NombreFuncion & " " & Texto & Environment.NewLine
            Return LineaCompleta
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function CadenaRepeticionesSubcadena(Cadena As String, Subcadena As String) As Integer

        If Cadena.Length = 0 Then
            CadenaRepeticionesSubcadena = 0
        ElseIf Subcadena.Length = 0 Then
            CadenaRepeticionesSubcadena = 0
        Else
            CadenaRepeticionesSubcadena = ConvInt((Cadena.Length - Cadena.Replace(Subcadena, "").Length) / Subcadena.Length, 0)
        End If

    End Function
    ''' <summary>
    ''' Añade información de excepciones al log
    ''' </summary>
    ''' <param name="ex">Excepción</param>
    ''' <param name="parametros">Parámetros que se envían</param>
    ''' <param name="IdentificadorElemento">Identificador del elemento procesado</param>
    ''' <remarks></remarks>
    Public Sub LogExcepcion(ex As Exception, Optional parametros As String = "", Optional IdentificadorElemento As String = "")
        Dim strDescripcion As String = ""
        strDescripcion = ex.ToString()
        Dim IsHelpkey As Boolean
        For Each item As Object In ex.Data.Keys
            ' Keys containing BaseHelpUrl or LinkId are left out; every other Data entry is
            ' appended as "key: value".
            IsHelpkey = item.ToString.Contains("BaseHelpUrl")
            If IsHelpkey Then
                'La saltamos porque no nos interesa añadirla a la traza
            Else
                IsHelpkey = item.ToString.Contains("LinkId")
                If IsHelpkey Then
                    'La saltamos porque no nos interesa añadirla a la traza
                Else
                    strDescripcion &= vbCrLf & item.ToString & ": " & Convert.ToString(ex.Data.Item(item))
                End If
            End If
        Next
        ' Pila llamadas
        strDescripcion &= vbCrLf & "Pila: " & DamePilaLlamadas()

        ' Forzar vaciado log detallado
        If _forzarescriturainmediata Then
            ' Replaying the last 100 lines first rewrites the file tail so it also holds the INFO
            ' lines that led up to the exception. The exception entry logged next is then appended
            ' after them.
            EscribirLogDetallado()
        End If
        ' Añadir info excepción al log
        Log(enumNivelLog.Excepcion, strDescripcion, IdentificadorElemento)
        ' Añadir parámetros al log
        If Not ValorNulo(parametros) Then
            Log(enumNivelLog.Excepcion, parametros)
            ' contiene el texto con los parámetros
        End If

        If _forzarescriturainmediata Then
            LogAFichero()
        End If

    End Sub

    ''' <summary>
    ''' Escribe el contenido del log en el fichero de log
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LogAFichero()
        Try
            If ValorNulo(_ficheroLog) Then
                Exit Sub
            End If
            ' Crear fichero si no existe
            CrearFicheroSiNoExiste(_ficheroLog)
            If FicheroExiste(_ficheroLog) = ExistFicheroEnum.NoExiste Then
                Throw New Exception("No existe el fichero de log: " & _ficheroLog)
            End If
            ' _sbLog is cleared only after the file was opened and written, so a failed write
            ' keeps the text for the next attempt.
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(_ficheroLog, True)
                ' Añadir cadena al fichero
                sw.Write(_sbLog.ToString)
                ' Inicializar cadena
                _sbLog = New StringBuilder
                sw.Close()
            End Using
            ' Rotation is checked after every flush.
            ControlTamanioMaximo()
        Catch ex As Exception
            Return
        End Try
    End Sub



    Public Sub InicializaLog()
        _sbLog = New Text.StringBuilder
        _listalineaslogdetallado = New List(Of String)
        _numerolineaactuallogdetallado = 0
    End Sub

    Public Sub IncicializaLogUsuario()
        _sbLogerrores = New StringBuilder
    End Sub

    ''' <summary>
    ''' Devuelve el log de errores
    ''' </summary>
    ''' <returns>Retorna una cadena con el log de errores </returns>
    ''' <remarks></remarks>
    Public Function ObtenerLogErrores() As String
        Try
            ' Reading empties the buffer, so each call returns only the errors logged since the
            ' previous call.
            Dim errores As String = _sbLogerrores.ToString
            IncicializaLogUsuario()
            Return errores
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Añade al log el mombre y el valor de un parámetro
    ''' </summary>
    ''' <param name="NombreParametro">Nombre del parámetro</param>
    ''' <param name="ValorParametro">Valor del parámetro</param>
    ''' <remarks></remarks>
    Public Sub PonParametroEnLog(NivelLog As enumNivelLog, NombreParametro As String, ValorParametro As Object)
        Try
            Dim cadena As String = String.Empty

            cadena = NombreParametro & ": "
            ' Nothing, empty strings and ValorNulo values get distinct markers so they can be told
            ' apart from real text in the log.
            If ValorParametro Is Nothing Then
                cadena &= "#NOTHING#"
            ElseIf TypeOf ValorParametro Is String Then
                If CStr(ValorParametro) = String.Empty Then
                    cadena &= "#String.Empty#"
                ElseIf CStr(ValorParametro).Length = 0 Then
                    cadena &= "#String de longitud cero#"
                Else
                    cadena &= CStr(ValorParametro)
                End If
            ElseIf ValorNulo(ValorParametro) Then
                cadena &= "#NULL#"
            Else
                cadena &= CStr(ValorParametro)
            End If
            Log(NivelLog, cadena)

        Catch ex As Exception
            LogExcepcion(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Escribir log detallado (las últimas 100 líneas)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EscribirLogDetallado()
        ' Nothing to replay when no line has gone through the ring since the last InicializaLog.
        If _numerolineaactuallogdetallado = 0 OrElse _listalineaslogdetallado.Count = 0 Then
            Exit Sub
        End If

        ' Valor que se quiere modificar
        Dim PrimeraLineaNoInfo As String = ""

        ' Escribimos log detallado en el fichero para sobreescribir el log no detallado
        ' Inicializar el log y escribir el contenido de las últimas 100 líneas
        _sbLog = New StringBuilder
        ' Any unwritten text in _sbLog was discarded just above. With immediate writing, Log has
        ' already flushed it.
        If _listalineaslogdetallado.Count < _knumerolineaslogdetallado Then
            ' No se han llegado a 100 líneas, se vuelca TODO el contenido de la lista 
            For Each Linea As String In _listalineaslogdetallado
                _sbLog.Append(Linea)
                ' Primera línea no información
                ComprobarPrimeraLineaNoInfo(PrimeraLineaNoInfo, Linea)
            Next
        Else
            ' Están todas las 100 líneas
            ' De la posición actual hasta el final (si estamos en mitad de dar la vuelta) 99: Los últimos
            For i = _numerolineaactuallogdetallado To 99
                ' The ring is full here, and _numerolineaactuallogdetallado is the 1-based slot
                ' written last, so 0-based index _numerolineaactuallogdetallado holds the oldest
                ' line. This loop emits the older part and the next loop the newer part. With the
                ' counter at 100 this loop runs zero times and the second one covers 0..99.
                _sbLog.Append(_listalineaslogdetallado(i))
                ' Primera línea no información
                ComprobarPrimeraLineaNoInfo(PrimeraLineaNoInfo, _listalineaslogdetallado(i))
            Next

            ' Desde posición 0 hasta posiciónActual - 1 0:los ultimos (los primeros rellenados)
            For i = 0 To _numerolineaactuallogdetallado - 1
                _sbLog.Append(_listalineaslogdetallado(i))
                ' Primera línea no información
                ComprobarPrimeraLineaNoInfo(PrimeraLineaNoInfo, _listalineaslogdetallado(i))
            Next
        End If

        ' Vamos a buscar en el log existente y en el fichero la primera línea que coincida
        ' Para reemplazar la parte a partir de la primera línea encontrada con el log detallado que está en _sblog
        ReemplazarLogConLogDetallado(PrimeraLineaNoInfo, _sbLog)

        'Inicalizamos los valores del log para que no escriba de nuevo al llamar la siguiente vez y no machacar el tiempo cuando se vuelve a llamar
        InicializaLog()
    End Sub

    ''' <summary>
    ''' Compruebe si la línea actual cumple que no sea línea de información (para establecer la primera línea no info)
    ''' </summary>
    ''' <param name="PrimeraLineaNoInfo">Se establecerá en el caso de que Linea no contenga INFO</param>
    ''' <param name="Linea">Línea actual</param>
    ''' <remarks></remarks>
    Private Sub ComprobarPrimeraLineaNoInfo(ByRef PrimeraLineaNoInfo As String, Linea As String)
        ' "[INFO     ]" must match what FormatearLineaLog produces for SoloInfo ("[INFO" padded to
        ' 10, then "]"). Changing either one breaks the detection.
        If PrimeraLineaNoInfo = "" AndAlso Not Linea.Contains("[INFO     ]") Then
            PrimeraLineaNoInfo = Linea
            If PrimeraLineaNoInfo.Contains(vbCrLf) Then
                PrimeraLineaNoInfo = PrimeraLineaNoInfo.Substring(0, PrimeraLineaNoInfo.IndexOf(vbCrLf) + vbCrLf.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Busca la primera línea en el log y en el fichero del log para reemplazar todo el contenido a partir de esa línea por el log detallado
    ''' </summary>
    ''' <param name="PrimeraLineaNoInfo">Primera línea de log no info</param>
    ''' <remarks></remarks>
    Private Sub ReemplazarLogConLogDetallado(PrimeraLineaNoInfo As String, sblog As StringBuilder)
        Try
            If ValorNulo(_ficheroLog) Then
                Exit Sub
            End If
            If ValorNulo(PrimeraLineaNoInfo) Then
                ' Solo hay líneas de información, que no están en el fichero: se añaden al final
                File.AppendAllText(_ficheroLog, sblog.ToString)
                Exit Sub
            End If
            If FicheroExiste(_ficheroLog) = ExistFicheroEnum.NoExiste Then
                Exit Sub
            End If

            ' Leemos el fichero
            Dim contenidoFichero As String = File.ReadAllText(_ficheroLog)
            ' Buscamos en el fichero la primera línea no info del log detallado "PrimeraLineaNoInfo"
            Dim IndexPrimeraLinea As Integer = contenidoFichero.IndexOf(PrimeraLineaNoInfo)
            If IndexPrimeraLinea < 0 Then
                ' No hay coincidencias con la línea aportada
                ' Salimos sin cambiar nada en el log
                Exit Sub
            End If

            ' Reemplazamos el contenido a partir de esa línea (y la misma) por el contenido del log detallado
            contenidoFichero = contenidoFichero.Substring(0, IndexPrimeraLinea)
            ' The match is the first occurrence in the file. Text before it is kept, and
            ' everything from it onward, including lines written since, is replaced by the replay.
            contenidoFichero &= sblog.ToString
            ' Lo escribimos en el fichero
            File.WriteAllText(_ficheroLog, contenidoFichero)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Log en otro fichero diferente
    ''' </summary>
    ''' <param name="Fichero"></param>
    ''' <param name="NivelLog"></param>
    ''' <param name="Texto"></param>
    ''' <remarks></remarks>
    Public Sub LogEnOtroFichero(Fichero As String, NivelLog As enumNivelLog, Texto As String)
        Try
            Dim TextoAux As String = FormatearLineaLog(NivelLog, Texto)

            If TextoAux = "" Then Exit Sub

            ' This file is written in UTF-8 and bypasses _sbLog, the ring buffer and the error
            ' buffer.
            Using sw As StreamWriter = New StreamWriter(Fichero, True, System.Text.Encoding.UTF8)
                sw.Write(TextoAux)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Establecemos el tamaño, en MB, máximo del log. Al llegar a ese tamaño se renombra el fichero y se
    ''' empieza un log de nuevo
    ''' </summary>
    ''' <param name="MegasTamanioMaximo"></param>
    ''' <remarks></remarks>
    Public Sub EstablecerTamanioMaximo(MegasTamanioMaximo As Integer)
        ' Negative values are ignored and keep the previous limit; 0 turns rotation off.
        If MegasTamanioMaximo < 0 Then Exit Sub
        _megastamaniomaximo = MegasTamanioMaximo
    End Sub

    ''' <summary>
    ''' Establece la versión (para identificar el log)
    ''' </summary>
    ''' <param name="Version">Versión</param>
    ''' <remarks></remarks>
    Public Sub EstablecerVersion(Version As String)
        _version = Version
    End Sub

    Private Sub ControlTamanioMaximo()
        Try
            If ValorNulo(_ficheroLog) Then Exit Sub
            If _megastamaniomaximo <= 0 Then Exit Sub

            ' Establecer tamaño en bytes
            Dim bytesTamanioMaximo As Long = CLng(_megastamaniomaximo) * 1024 * 1024
            ' Obtener tamaño del fichero actual
            If FileLen(_ficheroLog) <= bytesTamanioMaximo Then Exit Sub

            ' Rotation happens once the file exceeds the limit after a flush, e.g. 5 MB = 5 * 1024
            ' * 1024 = 5,242,880 bytes.
            Dim directorio As String = Path.GetDirectoryName(_ficheroLog)
            Dim ficheroSinExtension As String = Path.GetFileNameWithoutExtension(_ficheroLog)
            Dim extension As String = Path.GetExtension(_ficheroLog)
            Dim ficheroLogNuevo As String = Path.Combine(directorio, ficheroSinExtension & Format(Now, "ddHHmmss") & extension)
            ' The current file is renamed with day, hour, minute and second (ddHHmmss) appended
            ' before the extension. A new file with the version header is then created under the
            ' original name.
            FicheroMueve(_ficheroLog, ficheroLogNuevo, False)
            ' Crear fichero si no existe
            CrearFicheroSiNoExiste(_ficheroLog)
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
