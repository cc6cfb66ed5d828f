Imports Galvelor.AlviLia.CompiladorExpresiones

''' <summary>
''' Datos del workflow de depuración cargado (fila GTC_T_WORKFLOWS).
''' </summary>
Public Structure DatosConjuntosWorkflow
    Public iPlanContable As Integer
    Public iEjercicio As Integer
    Public sTipoCuest As String
    Public sSubtipoCuest As String
    Public sNombre As String
    Public iTipo As Integer

    Public Sub Inicializar()
        iPlanContable = -1
        iEjercicio = -1
        sTipoCuest = String.Empty
        sSubtipoCuest = String.Empty
        sNombre = String.Empty
        iTipo = -1
    End Sub
End Structure

''' <summary>
''' Acceso de un conjunto a las claves de otro tipo de cuestionario (fila GTC_T_ACCESOS_CONJUNTOS).
''' </summary>
Public Structure DatosAccesoClavesConjunto
    Public sTipoCuest As String
    Public iTipoAcceso As Integer
    Public bAccesoConceptos As Boolean

    Public Sub Inicializar()
        sTipoCuest = String.Empty
        iTipoAcceso = 0
        bAccesoConceptos = False
    End Sub
End Structure

Public Structure DatosCondicion
    Public sCodigoCondicion As String
    Public sDescCondicion As String

    Public Sub Inicializar()
        sCodigoCondicion = String.Empty
        sDescCondicion = String.Empty
    End Sub
End Structure

''' <summary>
''' Condición de un conjunto: decide qué reglas del conjunto se lanzan en cada paso.
''' </summary>
Public Class Condicion : Inherits ExpresionEvaluable
    Public datos As DatosCondicion

    Public Sub New()
        Me.datos.Inicializar()
        Me.InicializarSimbolosCompilacion(eTipoSintaxis.CondicionesGTC)
    End Sub
End Class

Partial Public Class ExpresionEvaluable
    ''' <summary>
    ''' Los resultados de evaluación con que se muestra una regla o relación.
    ''' </summary>
    Public Enum enumResultadosEvaluacion
        rConjuntoOPCumplido = eRESULTADO_EVALUACION.CIERTO
        rNoCumplido = eRESULTADO_EVALUACION.FALSO
        rNoEvaluada_NoCompilada = eRESULTADO_EVALUACION.NO_COMPILADA
        rNoEvaluada_NoEvaluable = eRESULTADO_EVALUACION.NO_EVALUABLE
    End Enum
End Class

Public Structure DatosConjuntoReglas
    Public iIdConjunto As Integer
    Public sCodConjunto As String
    Public iVersion As Integer
    Public bEsDeReglas As Boolean
    Public sExpresionCondicion As String
    Public sDescCondicion As String
    Public bAccesoDatosExternos As Boolean
    Public bAccesoConceptos As Boolean
    Public bEsExterno As Boolean
    Public bEsObligatorio As Boolean
    Public bAyudasDefecto As Boolean
    Public iOrden As Integer
    Public aAccesosConjuntos As ArrayList

    Public Sub Inicializar()
        iIdConjunto = -1
        sCodConjunto = String.Empty
        iVersion = 0
        bEsDeReglas = False
        sExpresionCondicion = String.Empty
        sDescCondicion = String.Empty
        bAccesoDatosExternos = False
        bAccesoConceptos = False
        bEsExterno = False
        bEsObligatorio = False
        bAyudasDefecto = True
        iOrden = -1
        aAccesosConjuntos = New ArrayList
    End Sub
End Structure

''' <summary>
''' Recuento del último paso de las reglas de un conjunto.
''' </summary>
Public Structure EstadisticasConjuntoReglas
    Public iIncumplidasTotal As Integer
    Public iNoEvaluablesTotal As Integer
    Public iNoCompiladasTotal As Integer
End Structure

''' <summary>
''' Conjunto del workflow: la colección ordenada de sus reglas o relaciones (ReglaRelacion), con la
''' condición del conjunto y las condiciones a que se asocian sus reglas.
''' </summary>
Public Class ConjuntoReglas
    Inherits ArrayList

    Public datos As DatosConjuntoReglas
    Public ConjuntoActivado As Boolean
    Public Firmado As Boolean
    ''' <summary>
    ''' La menor SITU de las relaciones incumplidas en el último paso; -1 si no hay ninguna.
    ''' </summary>
    Public SITU As Integer

    Private condicionConjunto As Condicion
    Private condiciones As New Dictionary(Of String, Condicion)
    Private estadisticas As EstadisticasConjuntoReglas

    Public Sub New()
        Me.datos.Inicializar()
    End Sub

    Public ReadOnly Property EstadisticasConjunto() As EstadisticasConjuntoReglas
        Get
            Return estadisticas
        End Get
    End Property

    Public Overrides Sub Clear()
        MyBase.Clear()
        condiciones.Clear()
        condicionConjunto = Nothing
    End Sub

    Public Sub CargarCompilarCondicionConjunto(ByVal sExpresion As String, ByVal sDescCondicion As String, ByVal fv As Galvelor.AlviLia.FormulValor)
        condicionConjunto = New Condicion
        condicionConjunto.datos.sCodigoCondicion = datos.sCodConjunto
        condicionConjunto.datos.sDescCondicion = sDescCondicion
        condicionConjunto.CargarCompilarExpresion(sExpresion, fv)
    End Sub

    Public Sub AnadirCondicion(ByVal cond As Condicion)
        condiciones(cond.datos.sCodigoCondicion) = cond
    End Sub

    ''' <summary>
    ''' Coloca la regla por su orden; las de igual orden quedan en el orden en que se añaden.
    ''' </summary>
    Public Sub AnadirRegla(ByVal regla As ReglaRelacion)
        Dim iPos As Integer = Me.Count
        For i As Integer = 0 To Me.Count - 1
            If regla.datos.iOrden < CType(Me.Item(i), ReglaRelacion).datos.iOrden Then
                iPos = i
                Exit For
            End If
        Next
        Me.Insert(iPos, regla)
    End Sub

    Public Function ObtenerReglaCodigo(ByVal sCodigo As String) As ReglaRelacion
        For Each regla As ReglaRelacion In Me
            If regla.datos.sCodigoReglaRel = sCodigo Then Return regla
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Evalúa en orden las reglas del conjunto. Si la condición del conjunto no se cumple no se lanza
    ''' ninguna. Una regla asociada a una condición se lanza cuando el resultado de la condición
    ''' coincide con su rama (bAsociadaSi); si la condición no se puede evaluar, la regla tampoco.
    ''' </summary>
    Public Sub PasarReglasConjunto()
        Dim resultadosCondiciones As New Dictionary(Of String, eRESULTADO_EVALUACION)
        Dim lanzarConjunto As Boolean = condicionConjunto Is Nothing OrElse condicionConjunto.Evaluar() = eRESULTADO_EVALUACION.CIERTO

        estadisticas = New EstadisticasConjuntoReglas
        SITU = -1

        If lanzarConjunto Then
            For Each cond As Condicion In condiciones.Values
                resultadosCondiciones(cond.datos.sCodigoCondicion) = cond.Evaluar()
            Next
        End If

        For Each regla As ReglaRelacion In Me
            Dim resultadoCondicion As eRESULTADO_EVALUACION = eRESULTADO_EVALUACION.CIERTO
            If regla.datos.sCodCondicion <> String.Empty AndAlso resultadosCondiciones.ContainsKey(regla.datos.sCodCondicion) Then
                resultadoCondicion = resultadosCondiciones(regla.datos.sCodCondicion)
            End If

            If Not lanzarConjunto Then
                regla.ResultadoEvaluacion = eRESULTADO_EVALUACION.ReglaNoLanzada
            ElseIf resultadoCondicion <> eRESULTADO_EVALUACION.CIERTO AndAlso resultadoCondicion <> eRESULTADO_EVALUACION.FALSO Then
                regla.ResultadoEvaluacion = eRESULTADO_EVALUACION.ErrorEnCondiciones
            ElseIf (resultadoCondicion = eRESULTADO_EVALUACION.CIERTO) <> regla.datos.bAsociadaSi Then
                regla.ResultadoEvaluacion = eRESULTADO_EVALUACION.ReglaNoLanzada
            Else
                Select Case regla.Evaluar()
                    Case eRESULTADO_EVALUACION.FALSO
                        If Not datos.bEsDeReglas Then
                            estadisticas.iIncumplidasTotal += 1
                            If SITU = -1 OrElse regla.datos.iSITU < SITU Then SITU = regla.datos.iSITU
                        End If
                    Case eRESULTADO_EVALUACION.NO_EVALUABLE
                        estadisticas.iNoEvaluablesTotal += 1
                    Case eRESULTADO_EVALUACION.NO_COMPILADA
                        estadisticas.iNoCompiladasTotal += 1
                End Select
            End If
        Next
    End Sub

End Class
