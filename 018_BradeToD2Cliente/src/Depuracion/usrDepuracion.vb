Imports Galvelor.AlviLia.MiroRen
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Depuracion.Formularios.GestorDepuracion
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Depuracion.Controles
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura

Namespace Global.BradeTo.D2.Depuracion.Controles

''' <summary>
''' Control de depuración del depósito D2, como el de 071 (Cyrania.CDRom.Depuracion.Controles): arriba
''' el visor del formulario (NetTramitNet) y abajo el panel con las validaciones incumplidas. Toma el
''' formulario de singletonGestorVisualizacion y pasa las reglas con singletonGestorDepuracion (028).
''' </summary>
Public Class usrDepuracion

    ''' <summary>
    ''' Páginas que se imprimen: las del cuestionario o todas (también la memoria y los anexos).
    ''' </summary>
    Public Enum TipoDeImpresion
        ''' <summary>
        ''' Imprimir passes these values to the viewer with CInt, so the numbers 0 and 1 themselves
        ''' matter, not just the names.
        ''' </summary>
        Todo = 0
        Cuestionario = 1
    End Enum

    ''' <summary>
    ''' btnValidar_Click calls this delegate with True when InicializarDepuracion received one.
    ''' </summary>
    Public Delegate Sub MetodoEjecutarTest(ByVal MostrarDepuracion As Boolean)
    Public Delegate Sub CampoModificado(ByVal campo As String, ByVal valor As String)
    Public Delegate Sub CampoCambiadoInicio(ByVal campo As String, ByVal valorNuevo As String, ByRef cancel As Boolean)
    Public Delegate Sub CampoEntrada(ByVal campo As String)

    ''' <summary>
    ''' InicializarDepuracion sets idCuest and modificable, and EjecutarTest reads them. For this
    ''' reason, initialisation must come before any test run.
    ''' </summary>
    Private idCuest As InfoCuest
    Private modificable As Boolean
    Private metodoTest As MetodoEjecutarTest
    Private metodoModificado As CampoModificado
    Private metodoCambiadoInicio As CampoCambiadoInicio
    Private metodoEntrada As CampoEntrada
    ''' <summary>
    ''' These lists hold the field codes whose events reach metodoCambiadoInicio and metodoEntrada.
    ''' Codes not in a list are ignored.
    ''' </summary>
    Private listaCambiadoInicio As New List(Of String)
    Private listaEntrada As New List(Of String)
    ''' <summary>
    ''' EjecutarTest clears and refills these lists. The properties hand out the same instances, so
    ''' a caller's reference sees every later change.
    ''' </summary>
    Private mObligatorias As New List(Of String)
    Private mRecomendadas As New List(Of String)

#Region " Propiedades "

    Public ReadOnly Property NetTramitNet() As Galvelor.AlviLia.NetTramitNet.NetTramitNet
        Get
            Return Me.netTramitVisor
        End Get
    End Property

    Public ReadOnly Property Formul() As Formul
        Get
            Return Me.netTramitVisor.Formulario
        End Get
    End Property

    Public Property MostrarMenuVisor() As Boolean
        Get
            Return Me.netTramitVisor.MostrarMenu
        End Get
        Set(ByVal value As Boolean)
            Me.netTramitVisor.MostrarMenu = value
        End Set
    End Property

    Public Property MostrarToolbarVisor() As Boolean
        Get
            Return Me.netTramitVisor.MostrarToolbar
        End Get
        Set(ByVal value As Boolean)
            Me.netTramitVisor.MostrarToolbar = value
        End Set
    End Property

    Public ReadOnly Property ToolbarVisor() As ToolStrip
        Get
            Return Me.netTramitVisor.BarraDEines()
        End Get
    End Property

    Public Property MostrarDepuracion() As Boolean
        Get
            ' The bottom panel holds the validation results, and collapsing it hides them. The
            ' visibility flag is the inverse of Panel2Collapsed.
            Return Not Me.splitContenidor.Panel2Collapsed
        End Get
        Set(ByVal value As Boolean)
            Me.splitContenidor.Panel2Collapsed = Not value
        End Set
    End Property

    Public Property PaginaActual() As Integer
        Get
            Return Me.netTramitVisor.ObtenerPaginaActual()
        End Get
        Set(ByVal value As Integer)
            Me.netTramitVisor.SituarPagina(value)
        End Set
    End Property

    ''' <summary>
    ''' Hay valores del formulario sin guardar (se reinicia al guardar las claves del depósito).
    ''' </summary>
    Public ReadOnly Property Modificado() As Boolean
        Get
            ' The result is False before InicializarDepuracion has given the viewer a form.
            Return Me.netTramitVisor.Formulario IsNot Nothing AndAlso Me.netTramitVisor.Formulario.Modificat
        End Get
    End Property

    Public ReadOnly Property ObligatoriasIncumplidas() As List(Of String)
        Get
            ' This returns the live list, not a copy.
            Return mObligatorias
        End Get
    End Property

    Public ReadOnly Property RecomendadasIncumplidas() As List(Of String)
        Get
            Return mRecomendadas
        End Get
    End Property

#End Region

#Region " Interfaz "

    ''' <summary>
    ''' Earlier results are cleared here, so the lists and CumpleObligatorias start empty for the
    ''' new questionnaire. The metodoTest passed in replaces any earlier one, including with
    ''' Nothing.
    ''' </summary>
    Public Sub InicializarDepuracion(ByVal idInstCuest As InfoCuest, ByVal modificable As Boolean,
                                     ByVal configuracion As clsConfiguracionDepuracion, ByVal metodoTest As MetodoEjecutarTest)
        Me.idCuest = idInstCuest
        Me.modificable = modificable
        Me.metodoTest = metodoTest
        Me.lvResultados.Items.Clear()
        mObligatorias.Clear()
        mRecomendadas.Clear()

        Dim formul As Formul = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, modificable)
        Me.netTramitVisor.MostrarTooltipsCampos = False
        Me.netTramitVisor.Formulario = formul
        Me.netTramitVisor.Modificable = modificable
        Me.netTramitVisor.RecordarUltimoCampoPagina = configuracion.guardarPosicionCampoPagina
        Me.netTramitVisor.MostrarIncDecDecimales = False
        Me.netTramitVisor.MostrarCalculadora = False
        Me.netTramitVisor.Open()
    End Sub

    ''' <summary>
    ''' Pasa todas las reglas del depósito y lista las incumplidas: las de conjuntos obligatorios son
    ''' errores, las demás avisos.
    ''' </summary>
    Public Sub EjecutarTest()
        ' The rules are run first, and then the results for the same idCuest are read.
        singletonGestorDepuracion.Instancia.PasarReglasCuestionario(idCuest, True, Nothing, False)
        Dim ds As DSTResultadoTest = singletonGestorDepuracion.Instancia.DameResultadosTest(idCuest, modificable, New List(Of String))

        ' Clearing before the loop stops repeated runs from piling up entries.
        mObligatorias.Clear()
        mRecomendadas.Clear()
        ' BeginUpdate and EndUpdate stop the list from repainting while each row is added.
        Me.lvResultados.BeginUpdate()
        Me.lvResultados.Items.Clear()
        For Each conjunto As DSTResultadoTest.GTC_TP_RESULTADO_CONJUNTOSRow In ds.GTC_TP_RESULTADO_CONJUNTOS
            ' Every rule in a set takes that set's mandatory flag.
            Dim obligatorio As Boolean = Convert.ToBoolean(conjunto.ES_OBLIGATORIO)
            For Each regla As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In conjunto.GetGTC_TP_RESULTADO_REGRELSRows
                ' Only rows with result code 1 are listed and counted. Rows with any other code
                ' are skipped.
                If regla.COD_RESULTADO_TEST <> 1 Then Continue For
                ' A null description becomes empty. Otherwise, its macros are replaced using the
                ' deposit's year.
                Dim descripcion As String = If(regla.IsDESC_REGLARELACIONNull, "", singletonGestorDepuracion.Instancia.SubstituirMacrosDescripcion(regla.DESC_REGLARELACION, idCuest.COD_EJERCICIO_DEPOSITO))
                ' For example, rule code 12 with description "X" gives "12 - X", and with a null
                ' description it gives "12 - ".
                Dim texto As String = regla.COD_REGLARELACION & " - " & descripcion
                If obligatorio Then mObligatorias.Add(texto) Else mRecomendadas.Add(texto)
                ' The first column shows the kind of rule, followed by the code and the
                ' description.
                Dim item As New ListViewItem(If(obligatorio, "Obligatoria", "Recomendada"))
                item.SubItems.Add(regla.COD_REGLARELACION)
                item.SubItems.Add(descripcion)
                Me.lvResultados.Items.Add(item)
            Next
        Next
        Me.lvResultados.EndUpdate()
        Me.lblResumen.Text = "Validaciones obligatorias incumplidas: " & mObligatorias.Count & "    Recomendadas incumplidas: " & mRecomendadas.Count
    End Sub

    Public Function CumpleObligatorias() As Boolean
        ' This also returns True before any test run, because the list is still empty then.
        Return mObligatorias.Count = 0
    End Function

    Public Function GuardaValorCampoActivo(Optional ByVal validar As Boolean = False) As Boolean
        Return Me.netTramitVisor.GuardaValorCampoActivo(validar)
    End Function

    Public Sub Imprimir(ByVal tipo As TipoDeImpresion, ByVal marcaAgua As Boolean)
        Me.netTramitVisor.Imprimir(CInt(tipo), marcaAgua)
    End Sub

    Public Sub Acercar()
        Me.netTramitVisor.ZoomAcercar()
    End Sub

    Public Sub Alejar()
        Me.netTramitVisor.ZoomAlejar()
    End Sub

    Public Sub AnchuraPantalla()
        Me.netTramitVisor.ZoomAnchura()
    End Sub

    ''' <summary>
    ''' Se llama después de cada cambio de valor de un campo.
    ''' </summary>
    Public Sub SuscribirValorClavesModificadasAntesValidar(ByVal metodo As CampoModificado)
        ' Only one callback is kept, and each call replaces the previous one. Passing Nothing
        ' silences the change events, because the handler checks for Nothing.
        metodoModificado = metodo
    End Sub

    ''' <summary>
    ''' Se llama antes de aceptar el valor nuevo de uno de los campos de la lista, que puede cancelarlo.
    ''' </summary>
    Public Sub SuscribirValorClavesModificadasAlCambiadoInicio(ByVal listaClaves As List(Of String), ByVal metodo As CampoCambiadoInicio)
        ' The list is replaced, not extended. A Nothing list leaves it empty, so the callback
        ' never fires.
        listaCambiadoInicio.Clear()
        If listaClaves IsNot Nothing Then listaCambiadoInicio.AddRange(listaClaves)
        metodoCambiadoInicio = metodo
    End Sub

    ''' <summary>
    ''' Se llama al entrar en uno de los campos de la lista.
    ''' </summary>
    Public Sub SuscribirValorClavesModificadasAlEntrar(ByVal listaClaves As List(Of String), ByVal metodo As CampoEntrada)
        listaEntrada.Clear()
        If listaClaves IsNot Nothing Then listaEntrada.AddRange(listaClaves)
        metodoEntrada = metodo
    End Sub

#End Region

#Region " Eventos del visor y del panel "

    ''' <summary>
    ''' cancel is passed by reference, so the callback can veto the new value and the viewer sees
    ''' that choice.
    ''' </summary>
    Private Sub netTramitVisor_CampoCambiadoInicio(ByVal codigoCampo As String, ByVal valorNuevo As String, ByRef cancel As Boolean) Handles netTramitVisor.CampoCambiadoInicio
        If metodoCambiadoInicio IsNot Nothing AndAlso listaCambiadoInicio.Contains(codigoCampo) Then
            metodoCambiadoInicio.Invoke(codigoCampo, valorNuevo, cancel)
        End If
    End Sub

    ''' <summary>
    ''' This callback fires for every field, with no list filter. cambiarDeCampo is passed on
    ''' unchanged.
    ''' </summary>
    Private Sub netTramitVisor_CampoCambiadoFin(ByVal codigoCampo As String, ByVal valor As String, ByRef cambiarDeCampo As Boolean) Handles netTramitVisor.CampoCambiadoFin
        If metodoModificado IsNot Nothing Then metodoModificado.Invoke(codigoCampo, valor)
    End Sub

    ''' <summary>
    ''' Filtering uses the field code only, and codigoVisual is ignored.
    ''' </summary>
    Private Sub netTramitVisor_CampoEnterFocus(ByVal codigoVisual As Long, ByVal codigoCampo As String) Handles netTramitVisor.CampoEnterFocus
        If metodoEntrada IsNot Nothing AndAlso listaEntrada.Contains(codigoCampo) Then
            metodoEntrada.Invoke(codigoCampo)
        End If
    End Sub

    Private Sub btnValidar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnValidar.Click
        ' The button calls the host's method when one was given, passing True. Otherwise it runs
        ' the local EjecutarTest.
        If metodoTest IsNot Nothing Then metodoTest.Invoke(True) Else EjecutarTest()
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCerrar.Click
        ' This only hides the results panel. The lists and the summary keep their values.
        Me.MostrarDepuracion = False
    End Sub

#End Region

End Class
End Namespace
