Imports BradeTo.D2.Depuracion.Interfaz
Imports Galvelor.AlviLia.MiroRen
Imports Bradeto.IURE.Depuracion.Formularios.GestorDepuracion
Imports Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion

Namespace Global.Bradeto.IURE.Depuracion.Controles

''' <summary>
''' Configuración del control de depuración para el formulario IURE: la del CD-ROM (071).
''' </summary>
Public Class clsConfiguracionCdRom
    Inherits Cyrania.CDRom.Depuracion.Controles.clsConfiguracionCdRom
End Class

''' <summary>
''' Control de depuración de un formulario IURE, como el de los cuestionarios del CD-ROM (071): el
''' visor NetTramitNet del formulario arriba y, abajo, las validaciones incumplidas del último test
''' (obligatorias y recomendadas) que pasa el gestor de depuración del formulario en uso
''' (singletonGestorDepuracion) sobre su InfoCuest.
''' </summary>
Public Class usrDepuracion

    Public Enum TipoDeImpresion
        Todo = 0
        Cuestionario = 1
        BACKGROUND = 2
    End Enum

    ''' <summary> Test del formulario que lanza el botón Validar del panel de resultados. </summary>
    Public Delegate Sub MetodoEjecutarTest()
    Public Delegate Sub CampoSuscritoAntesDeModificar(ByVal campo As String, ByVal valorNuevo As String, ByRef cancel As Boolean)
    Public Delegate Sub CampoModificadoAntesValidar(ByVal campo As String, ByVal valor As String)

    ' En el resultado del test, el código 1 es una validación incumplida (véase Dominios.ResultadoTest).
    Private Const RESULTADO_INCUMPLIDA As Integer = 1

    Private idCuest As InfoCuest
    Private metodoTest As MetodoEjecutarTest
    Private listaClavesCambiadoInicio As New List(Of String)
    Private metodoCambiadoInicio As CampoSuscritoAntesDeModificar
    Private metodoAntesValidar As CampoModificadoAntesValidar
    Private listaObligatorias As New List(Of String)
    Private listaRecomendadas As New List(Of String)

#Region " Propiedades "

    Public Property MostrarDepuracion() As Boolean
        Get
            Return Not Me.splitContenidor.Panel2Collapsed
        End Get
        Set(ByVal value As Boolean)
            Me.splitContenidor.Panel2Collapsed = Not value
        End Set
    End Property

    ''' <summary> Definición de formulario que muestra el visor. </summary>
    Public ReadOnly Property Formul() As Formul
        Get
            Return Me.netTramitVisor.Formulario
        End Get
    End Property

    Public ReadOnly Property NetTramitNet() As Galvelor.AlviLia.NetTramitNet.NetTramitNet
        Get
            Return Me.netTramitVisor
        End Get
    End Property

    ''' <summary> Hay valores cambiados desde la última carga o guardado. </summary>
    Public ReadOnly Property Modificado() As Boolean
        Get
            Return Me.Formul IsNot Nothing AndAlso Me.Formul.GetFormulValor(0).Modificat
        End Get
    End Property

#End Region

#Region " Interfaz "

    ''' <summary>
    ''' Abre en el visor el formulario de idCuest que da el gestor de visualización en uso;
    ''' versión devuelve la de su definición (VerLog.SubVerLog).
    ''' </summary>
    Public Sub InicializarDepuracion(ByVal idCuest As InfoCuest, ByVal modificable As Boolean,
                                     ByVal configuracion As Cyrania.CDRom.Depuracion.Controles.clsConfiguracionDepuracion,
                                     ByVal metodoTest As MetodoEjecutarTest, ByRef version As String)
        Me.idCuest = idCuest
        Me.metodoTest = metodoTest
        listaObligatorias.Clear()
        listaRecomendadas.Clear()
        Me.dgvResultados.Rows.Clear()

        Dim formul As Formul = singletonGestorVisualizacion.Instancia.DameFormul(idCuest, modificable)
        Me.netTramitVisor.MostrarTooltipsCampos = False
        Me.netTramitVisor.Formulario = formul
        Me.netTramitVisor.Modificable = modificable
        Me.netTramitVisor.RecordarUltimoCampoPagina = configuracion.guardarPosicionCampoPagina
        Me.netTramitVisor.MostrarIncDecDecimales = False
        Me.netTramitVisor.MostrarCalculadora = False
        Me.netTramitVisor.Open()

        Me.btnValidar.Enabled = modificable
        version = formul.VerLog.ToString & "." & formul.SubVerLog.ToString
    End Sub

    ''' <summary>
    ''' metodo se llama al cambiar un campo de la lista, antes de aceptar el valor; puede cancelarlo.
    ''' </summary>
    Public Sub SuscribirValorClavesModificadasAlCambiadoInicio(ByVal listaClaves As List(Of String), ByVal metodo As CampoSuscritoAntesDeModificar)
        listaClavesCambiadoInicio.Clear()
        If listaClaves IsNot Nothing Then listaClavesCambiadoInicio.AddRange(listaClaves)
        metodoCambiadoInicio = metodo
    End Sub

    ''' <summary>
    ''' metodo se llama con cada campo cambiado, antes de volver a pasar las validaciones.
    ''' </summary>
    Public Sub SuscribirValorClavesModificadasAntesValidar(ByVal metodo As CampoModificadoAntesValidar)
        metodoAntesValidar = metodo
    End Sub

    ''' <summary>
    ''' Pasa las validaciones del formulario y muestra las incumplidas.
    ''' </summary>
    Public Sub EjecutarTest()
        GuardaValorCampoActivo(False)
        Dim gestor As GestorDepuracion = singletonGestorDepuracion.Instancia
        gestor.PasarReglasCuestionario(idCuest, True, Nothing, False)
        Dim resultados = gestor.DameResultadosTest(idCuest, False, New List(Of String))

        listaObligatorias.Clear()
        listaRecomendadas.Clear()
        Me.dgvResultados.Rows.Clear()
        For Each cjt In resultados.GTC_TP_RESULTADO_CONJUNTOS
            Dim obligatorio As Boolean = Convert.ToBoolean(cjt.ES_OBLIGATORIO)
            For Each regla In cjt.GetGTC_TP_RESULTADO_REGRELSRows()
                If regla.COD_RESULTADO_TEST <> RESULTADO_INCUMPLIDA Then Continue For
                Dim descripcion As String = gestor.SubstituirMacrosDescripcion(regla.DESC_REGLARELACION, idCuest.COD_EJERCICIO_DEPOSITO)
                If obligatorio Then
                    listaObligatorias.Add(regla.COD_REGLARELACION & ": " & descripcion)
                Else
                    listaRecomendadas.Add(regla.COD_REGLARELACION & ": " & descripcion)
                End If
                Me.dgvResultados.Rows.Add(If(obligatorio, "Obligatoria", "Recomendada"), regla.COD_REGLARELACION, descripcion)
            Next
        Next
        Me.lblResumen.Text = String.Format("Validaciones obligatorias incumplidas: {0}. Recomendadas incumplidas: {1}.", listaObligatorias.Count, listaRecomendadas.Count)
    End Sub

    Public Function CumpleObligatorias() As Boolean
        Return listaObligatorias.Count = 0
    End Function

    Public Function ObligatoriasIncumplidas() As List(Of String)
        Return New List(Of String)(listaObligatorias)
    End Function

    Public Function RecomendadasIncumplidas() As List(Of String)
        Return New List(Of String)(listaRecomendadas)
    End Function

    Public Function GuardaValorCampoActivo() As Boolean
        Return GuardaValorCampoActivo(False)
    End Function

    ''' <summary>
    ''' Guarda el valor del campo en edición; con validar, False si el valor no es válido.
    ''' </summary>
    Public Function GuardaValorCampoActivo(ByVal validar As Boolean) As Boolean
        If Me.netTramitVisor.Formulario Is Nothing Then Return True
        Return Me.netTramitVisor.GuardaValorCampoActivo(validar)
    End Function

    ''' <summary>
    ''' Imprime el formulario (tipo de impresión del visor), con o sin marca de agua.
    ''' </summary>
    Public Sub Imprimir(ByVal tipo As TipoDeImpresion, ByVal marcaAgua As Boolean)
        Me.netTramitVisor.Imprimir(CInt(tipo), marcaAgua)
    End Sub

#End Region

#Region " Privados "

    Private Sub netTramitVisor_CampoCambiadoInicio(ByVal codigoCampo As String, ByVal valorNuevo As String, ByRef cancel As Boolean) Handles netTramitVisor.CampoCambiadoInicio
        If metodoCambiadoInicio IsNot Nothing AndAlso listaClavesCambiadoInicio.Contains(codigoCampo) Then
            metodoCambiadoInicio.Invoke(codigoCampo, valorNuevo, cancel)
        End If
    End Sub

    Private Sub netTramitVisor_CampoCambiadoFin(ByVal codigoCampo As String, ByVal valor As String, ByRef cambiarDeCampo As Boolean) Handles netTramitVisor.CampoCambiadoFin
        If metodoAntesValidar IsNot Nothing Then metodoAntesValidar.Invoke(codigoCampo, valor)
    End Sub

    Private Sub btnValidar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValidar.Click
        If metodoTest IsNot Nothing Then metodoTest.Invoke() Else EjecutarTest()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        Me.MostrarDepuracion = False
    End Sub

#End Region

End Class

End Namespace
