Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.CompiladorExpresiones
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas

Namespace Global.BradeTo.D2.Depuracion.Interfaz

    ''' <summary>Datos del workflow de un cuestionario.</summary>
    Public Structure DatosConjuntosWorkflow
        Public iPlanContable As Integer
        Public iEjercicio As Integer
        Public sTipoCuest As String
        Public sSubtipoCuest As String
        Public sNombre As String
        Public iTipo As Integer

        Public Sub Inicializar()
            iPlanContable = 0
            iEjercicio = 0
            sTipoCuest = String.Empty
            sSubtipoCuest = String.Empty
            sNombre = String.Empty
            iTipo = 0
        End Sub
    End Structure

    ''' <summary>Acceso de un conjunto a las claves de otro tipo de cuestionario.</summary>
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

    ''' <summary>Datos de un conjunto de reglas o relaciones dentro de su workflow.</summary>
    Public Structure DatosConjunto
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
            bAyudasDefecto = False
            iOrden = 0
            aAccesosConjuntos = New ArrayList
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

    ''' <summary>Condición (sintaxis CondicionesD2) que decide si se evalúan las reglas que la citan.</summary>
    Public Class Condicion
        Inherits ExpresionEvaluable

        Public datos As DatosCondicion

        Public Sub New()
            datos.Inicializar()
            MyBase.InicializarSimbolosCompilacion(eTipoSintaxis.CondicionesD2)
        End Sub
    End Class

    ''' <summary>
    ''' Reglas o relaciones (ReglaRelacion) de un conjunto, en el orden en que se añaden, con la
    ''' condición del conjunto y las condiciones que citan sus reglas.
    ''' </summary>
    Public Class ConjuntoReglas
        Inherits ArrayList

        Public datos As DatosConjunto
        Public ConjuntoActivado As Boolean
        Public Firmado As Boolean
        ''' <summary>
        ''' Tras PasarReglasConjunto, el menor SITU de las relaciones incumplidas; -1 si no hay
        ''' ninguna o el conjunto no cumple su condición.
        ''' </summary>
        Public SITU As Integer

        Private ReadOnly condiciones As New Dictionary(Of String, Condicion)
        Private ReadOnly condicionConjunto As New Condicion

        Public Sub New()
            datos.Inicializar()
        End Sub

        Public ReadOnly Property CondicionDelConjunto As Condicion
            Get
                Return condicionConjunto
            End Get
        End Property

        Public Sub CargarCompilarCondicionConjunto(ByVal sExpresion As String, ByVal sDescripcion As String, ByVal fv As FormulValor)
            condicionConjunto.datos.sDescCondicion = sDescripcion
            condicionConjunto.CargarCompilarExpresion(sExpresion, fv)
        End Sub

        Public Sub AnadirCondicion(ByVal cond As Condicion)
            condiciones(cond.datos.sCodigoCondicion) = cond
        End Sub

        Public Sub AnadirRegla(ByVal regla As ReglaRelacion)
            Me.Add(regla)
        End Sub

        Public Function ObtenerReglaCodigo(ByVal sCodigo As String) As ReglaRelacion
            For Each regla As ReglaRelacion In Me
                If regla.datos.sCodigoReglaRel = sCodigo Then Return regla
            Next
            Return Nothing
        End Function

        Public Overrides Sub Clear()
            MyBase.Clear()
            condiciones.Clear()
        End Sub

        ''' <summary>
        ''' Evalúa la condición del conjunto; si no se cumple, ninguna regla se lanza. Si se cumple,
        ''' evalúa sus condiciones y cada regla cuya condición (si cita una) da el resultado al que
        ''' está asociada; las demás quedan como no lanzadas.
        ''' </summary>
        Public Sub PasarReglasConjunto()
            SITU = -1
            Dim lanzar As Boolean = condicionConjunto.DefinicionExpresion = String.Empty OrElse
                condicionConjunto.Evaluar() = eRESULTADO_EVALUACION.CIERTO
            For Each cond As Condicion In condiciones.Values
                If lanzar Then cond.Evaluar()
            Next
            For Each regla As ReglaRelacion In Me
                Dim lanzarRegla As Boolean = lanzar
                If lanzar AndAlso regla.datos.sCodCondicion <> String.Empty AndAlso condiciones.ContainsKey(regla.datos.sCodCondicion) Then
                    Dim resultado As eRESULTADO_EVALUACION = condiciones(regla.datos.sCodCondicion).ResultadoEvaluacion
                    lanzarRegla = (resultado = eRESULTADO_EVALUACION.CIERTO AndAlso regla.datos.bAsociadaSi) OrElse
                                  (resultado = eRESULTADO_EVALUACION.FALSO AndAlso Not regla.datos.bAsociadaSi)
                End If
                If lanzarRegla Then
                    If regla.Evaluar() = eRESULTADO_EVALUACION.FALSO AndAlso Not datos.bEsDeReglas AndAlso
                        (SITU = -1 OrElse regla.datos.iSITU < SITU) Then
                        SITU = regla.datos.iSITU
                    End If
                Else
                    regla.ResultadoEvaluacion = eRESULTADO_EVALUACION.CONDICION_INCUMPLIDA
                End If
            Next
        End Sub
    End Class

End Namespace
