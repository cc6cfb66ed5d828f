' A user control that hosts a form viewer (netTramitVisor) above a collapsible debugging panel
' (resultadoTestConjuntos) inside a split container, and relays their activity to the host. The
' host first calls InicializarDepuracion so the viewer has a form before Load runs; Load then
' registers the form change listener, which DesSuscribir and CambioTrimestre later move or remove.
' Field change, click and rule callbacks are stored by the Suscribir methods, and the viewer's
' events invoke them, filtered by the subscribed key lists. Panel events are re-raised as this
' control's own events. Collapsing and restoring the panel is done by moving the splitter, with
' panelAltura remembering the height to restore.
Option Strict On
Option Explicit On
Option Infer Off

Imports Galvelor.AlviLia.MiroRen
Imports Galvelor.AlviLia.NetTramitNet
Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion

Public Class usrDepuracion

#Region " Constantes "

  ''' <summary>
  ''' Splitter distance that restoring returns to. It holds the last position the user left above
  ''' the collapse threshold, and starts at the designer value.
  ''' </summary>
  Private panelAltura As Integer
  ''' <summary>
  ''' Button glyphs: chrMinimitzar shows while the panel is open, chrMaximitzar while it is
  ''' collapsed. Being ReadOnly, they can still be reassigned in the constructor, which is the only
  ''' place they change.
  ''' </summary>
  Private ReadOnly chrMaximitzar As Char = "2"c
  Private ReadOnly chrMinimitzar As Char = "0"c

#End Region

#Region " Constructor "

  Public Sub New()

    InitializeComponent()

    ' Marlett is only looked up when the designer font is not already Marlett; if it is, the
    ' default digit glyphs are kept.
    If Me.btnMinimitzarDepuracio.Font.FontFamily.Name <> "Marlett" Then
      Dim marlett As New FontFamily("Marlett")
      If marlett.Name = "Marlett" Then
        Me.btnMinimitzarDepuracio.Font = New Font(marlett, 6.5!, FontStyle.Regular, GraphicsUnit.Point, CType(2, Byte))
      Else
        ' Where Marlett is not installed (Linux) another font stands in for it, which would show
        ' the digits: the glyphs are then taken from the button's own font.
        chrMinimitzar = "_"c
        chrMaximitzar = ChrW(&H25A1)
      End If
    End If
    Me.btnMinimitzarDepuracio.Text = chrMinimitzar
    ' Captured after InitializeComponent so the first restore returns to the designer's splitter
    ' position.
    panelAltura = Me.splitContenidor.SplitterDistance

  End Sub

#End Region

#Region " Propiedades públicas "

  Public Property ControlDocumental() As UserControl
    Get
      Return Me.resultadoTestConjuntos.controlDocumental
    End Get
    Set(ByVal value As UserControl)
      Me.resultadoTestConjuntos.controlDocumental = value
    End Set
  End Property

  Public Property MostrarMenuVisor() As Boolean
    Get
      Return Me.netTramitVisor.MostrarMenu
    End Get
    Set(ByVal value As Boolean)
      Me.netTramitVisor.MostrarMenu = value
    End Set
  End Property

  Public ReadOnly Property MenusVisor() As ToolStripMenuItem()
    Get
      Dim menus() As ToolStripMenuItem = Me.netTramitVisor.BarresDMenu()
      Return menus
    End Get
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
      ' The debugging panel is Panel2, so "shown" is the inverse of its collapsed flag.
      Return Not Me.splitContenidor.Panel2Collapsed
    End Get
    Set(ByVal value As Boolean)
      Me.splitContenidor.Panel2Collapsed = Not value
    End Set
  End Property

  ''' <summary>
  ''' The getter reads the viewer's current page; the setter moves the viewer to the given page.
  ''' </summary>
  Public Property PaginaActual() As Integer
    Get
      Return Me.netTramitVisor.ObtenerPaginaActual()
    End Get
    Set(ByVal value As Integer)
      Me.netTramitVisor.SituarPagina(value)
    End Set
  End Property

#End Region

#Region " Interfaz "

  Public Sub InicializarDepuracion(ByVal idInstCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest, _
                                   ByVal modificable As Boolean, _
                                   ByVal configuracion As clsConfiguracionDepuracion)

    ' The form comes from the shared visualization manager, keyed by the questionnaire instance
    ' and by whether it is editable.
    Dim formul As Formul = singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, modificable)

    Me.netTramitVisor.MostrarTooltipsCampos = False
    Me.netTramitVisor.Formulario = formul
    ' A reload after DesSuscribir (a backup restored in the window) gives the new form the listener
    ' that Load registered; on the first load it is still Nothing and Load registers it.
    If Me.fireChangeFormul IsNot Nothing Then formul.AddFireFormul(Me.fireChangeFormul)

    Me.netTramitVisor.Modificable = modificable

    ' The navigation tree is shown for every questionnaire type except "CBT".
    Me.netTramitVisor.MostrarArbolNavegacion(idInstCuest.COD_TIPO_CUESTIONARIO <> "CBT")
    Me.netTramitVisor.RecordarUltimoCampoPagina = configuracion.guardarPosicionCampoPagina
    Me.netTramitVisor.MostrarIncDecDecimales = False
    Me.netTramitVisor.MostrarCalculadora = False
    ' Open runs after all the viewer options above are set.
    Me.netTramitVisor.Open()

    ' Only an editable questionnaire gets the debugging panel: the panel receives the viewer and
    ' its current visibility. A read-only one hides the panel and never initializes it.
    If modificable Then

      Me.resultadoTestConjuntos.netTramit = Me.netTramitVisor
      Me.resultadoTestConjuntos.InicializarResultadoTest(idInstCuest, modificable, configuracion, Me.MostrarDepuracion)

    Else

      Me.MostrarDepuracion = False

    End If

  End Sub

  Public Sub CambioTrimestre(ByVal idInstCuest As Cyrania.CDRom.Depuracion.Interfaz.IDInstCuest)

    ' Each quarter has its own form: the viewer opens the chosen one, as InicializarDepuracion does,
    ' and the change listener that Load registered moves to it.
    Me.netTramitVisor.Formulario.RemoveFireFormul(Me.fireChangeFormul)
    Me.netTramitVisor.Open(singletonGestorVisualizacion.Instancia.DameFormul(idInstCuest, Me.netTramitVisor.Modificable))
    Me.netTramitVisor.Formulario.AddFireFormul(Me.fireChangeFormul)
    ' The results panel is given only the new quarter code, not the full instance.
    Me.resultadoTestConjuntos.CambioTrimestre(idInstCuest.COD_TRIMESTRE)

  End Sub

  Public Sub Depurar()

    Me.resultadoTestConjuntos.EjecutarTestConjuntos(False)

  End Sub

  ''' <summary>
  ''' Each call replaces both the key list and the callback; nothing accumulates. A Nothing or empty
  ''' list leaves the filter empty, and CampoCambiadoInicio then reports every field. For example,
  ''' passing {"A1"} reports only field A1, while passing Nothing reports all fields.
  ''' </summary>
  Public Sub SuscribirValorClavesModificadasAntesValidar(ByVal listaClaves As List(Of String), ByVal metodo As CampoSuscritoAntesDeModificar)

    listaClavesSuscritasAntesMod.Clear()

    If listaClaves IsNot Nothing Then

      listaClavesSuscritasAntesMod.AddRange(listaClaves)

    End If

    metodoClavesSuscritasAntesMod = metodo

  End Sub

  ''' <summary>
  ''' Same replace-not-append rule as the pre-validation subscription, applied to the list and
  ''' callback checked by CampoCambiadoFin.
  ''' </summary>
  Public Sub SuscribirValorClavesModificadasDespuesValidar(ByVal listaClaves As List(Of String), ByVal metodo As CampoSuscritoDespuesDeModificar)

    listaClavesSuscritasDespuesMod.Clear()

    If listaClaves IsNot Nothing Then

      listaClavesSuscritasDespuesMod.AddRange(listaClaves)

    End If

    metodoClavesSuscritasDespuesMod = metodo

  End Sub

  ''' <summary>
  ''' The single stored callback is fired both when the results panel reports changed explanations
  ''' and when the form raises a change notification.
  ''' </summary>
  Public Sub SuscribirModificacionesCuestionario(ByVal metodo As CuestionarioModificado)

    metodoCuestionarioModificado = metodo

  End Sub

  Public Sub SuscribirPasoReglasCoherencia(ByVal metodo As PasoReglasCoherencia)

    metodoPasoReglasCoherencia = metodo

  End Sub

  Public Sub SuscribirCampoBotonClick(ByVal metodo As CampoBotonClick)

    metodoCampoBotonClick = metodo

  End Sub

  ''' <summary>
  ''' Undoes every subscription. It is run on Disposed and can be called by the host before a
  ''' reload. The listener is removed only when both the form and the listener exist, since Load may
  ''' never have created it.
  ''' </summary>
  Public Sub DesSuscribir()

    If Me.netTramitVisor.Formulario IsNot Nothing AndAlso Me.fireChangeFormul IsNot Nothing Then

      Me.netTramitVisor.Formulario.RemoveFireFormul(Me.fireChangeFormul)

    End If

    Me.metodoClavesSuscritasAntesMod = Nothing
    Me.metodoClavesSuscritasDespuesMod = Nothing
    Me.metodoCuestionarioModificado = Nothing
    Me.metodoPasoReglasCoherencia = Nothing
    Me.metodoCampoBotonClick = Nothing

    Me.listaClavesSuscritasAntesMod.Clear()
    Me.listaClavesSuscritasDespuesMod.Clear()

  End Sub

  Public Function GuardaValorCampoActivo(ByVal validar As Boolean) As Boolean

    Return Me.netTramitVisor.GuardaValorCampoActivo(validar)

  End Function

  Public Function ObtenerResultadosConjuntos() As List(Of stResultadoConjunto)

    Return resultadoTestConjuntos.ObtenerResultadosConjuntos

  End Function

  ''' <summary>
  ''' Only the active field's form identifier is used; the active key is discarded. The viewer then
  ''' positions on clave within that same form.
  ''' </summary>
  Public Sub SituarCampo(ByVal clave As String)

    Dim idFormul As Galvelor.AlviLia.IIdFormul = Nothing
    Dim claveActiva As String = ""

    Me.netTramitVisor.ObtenerCampoActivo(idFormul, claveActiva)

    Me.netTramitVisor.SituarCampo(idFormul, clave)

  End Sub

  Public Sub CortarTexto()

    Me.netTramitVisor.CortarTexto()

  End Sub

  Public Sub CopiarTexto()

    Me.netTramitVisor.CopiarTexto()

  End Sub

  Public Sub PegarTexto()

    Me.netTramitVisor.PegarTexto()

  End Sub

#End Region

#Region " Private "

  ''' <summary>
  ''' Starts True to match the initial glyph, which is set to chrMinimitzar in the constructor.
  ''' </summary>
  Private bDepuracionMaximizada As Boolean = True
  Private listaClavesSuscritasAntesMod As New List(Of String)
  Private listaClavesSuscritasDespuesMod As New List(Of String)

  Private metodoClavesSuscritasAntesMod As CampoSuscritoAntesDeModificar
  Private metodoClavesSuscritasDespuesMod As CampoSuscritoDespuesDeModificar
  Private metodoCuestionarioModificado As CuestionarioModificado
  Private metodoPasoReglasCoherencia As PasoReglasCoherencia
  Private metodoCampoBotonClick As CampoBotonClick
  Private fireChangeFormul As Formul.FireChangeFormul

  ''' <summary>
  ''' The click handler does not change the button text itself; that is done by the SplitterMoved
  ''' handler.
  ''' </summary>
  Private Sub btnMinimitzarDepuracio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimitzarDepuracio.Click

    bDepuracionMaximizada = Not bDepuracionMaximizada
    MaximizarDepuracion(bDepuracionMaximizada)

  End Sub

  ''' <summary>
  ''' The collapse threshold is the control height minus the button height minus 3. For example,
  ''' with Height 400 and a 20-pixel button the threshold is 377. A drop at 300 is stored as the
  ''' restore height and marks the panel open, while a drop at 380 snaps to 377 and marks it
  ''' collapsed.
  ''' </summary>
  Private Sub splitContenidor_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitContenidor.SplitterMoved

    If Me.splitContenidor.SplitterDistance < Me.Height - Me.btnMinimitzarDepuracio.Height - 3 Then

      panelAltura = Me.splitContenidor.SplitterDistance
      Me.btnMinimitzarDepuracio.Text = chrMinimitzar
      bDepuracionMaximizada = True

    Else

      MaximizarDepuracion(False)
      Me.btnMinimitzarDepuracio.Text = chrMaximitzar
      bDepuracionMaximizada = False

    End If

  End Sub

  Private Sub usrDepuracion_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    DesSuscribir()

  End Sub

  Private Sub usrDepuracion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The form change listener is created and registered here, so Formulario must already be set (by
    ' InicializarDepuracion) before the control loads. Otherwise no change notifications are
    ' forwarded.
    If Me.netTramitVisor.Formulario IsNot Nothing Then

      Me.fireChangeFormul = New Formul.FireChangeFormul(AddressOf Me.OnFireChangeFormul)
      Me.netTramitVisor.Formulario.AddFireFormul(Me.fireChangeFormul)

    End If

  End Sub

  ''' <summary>
  ''' The three panel events below are re-raised unchanged, so the host sees them as this control's
  ''' events.
  ''' </summary>
  Private Sub resultadoTestConjuntos_ImprimirRelacionesIncumplidas() Handles resultadoTestConjuntos.ImprimirRelacionesIncumplidas

    RaiseEvent ImprimirRelacionesIncumplidas()

  End Sub

  Private Sub resultadoTestConjuntos_MostrarAyudaDepuracion() Handles resultadoTestConjuntos.MostrarAyudaDepuracion

    RaiseEvent MostrarAyudaDepuracion()

  End Sub

  ''' <summary>
  ''' The panel is collapsed before the event is raised, so handlers already see MostrarDepuracion
  ''' as False.
  ''' </summary>
  Private Sub resultadoTestConjuntos_CerrarDepuracion() Handles resultadoTestConjuntos.CerrarDepuracion

    Me.MostrarDepuracion = False
    RaiseEvent CerrarDepuracion()

  End Sub

  Private Sub resultadoTestConjuntos_explicacionesModificadas() Handles resultadoTestConjuntos.ExplicacionesModificadas

    If metodoCuestionarioModificado IsNot Nothing Then
      metodoCuestionarioModificado.Invoke()
    End If

  End Sub

  Private Sub netTramitVisor_CampoCambiadoInicio(ByVal codigoCampo As String, _
                                                 ByVal valorNuevo As String, _
                                                 ByRef cancel As Boolean) Handles netTramitVisor.CampoCambiadoInicio

    ' Si no se han suscrito campos específicos (count=0) o el código del campo está en la lista, se invoca el método suscrito
    If listaClavesSuscritasAntesMod.Count = 0 OrElse listaClavesSuscritasAntesMod.Contains(codigoCampo) Then

      If metodoClavesSuscritasAntesMod IsNot Nothing Then
        metodoClavesSuscritasAntesMod.Invoke(codigoCampo, valorNuevo, cancel)
      End If

    End If

  End Sub

  Private Sub netTramitVisor_CampoCambiadoFin(ByVal codigoCampo As String, _
                                              ByVal valor As String, _
                                              ByRef cambiarDeCampo As Boolean) Handles netTramitVisor.CampoCambiadoFin

    ' Si no se han suscrito campos específicos (count=0) o el código del campo esta en la lista, se invoca el método suscrito
    If listaClavesSuscritasDespuesMod.Count = 0 OrElse listaClavesSuscritasDespuesMod.Contains(codigoCampo) Then

      If metodoClavesSuscritasDespuesMod IsNot Nothing Then
        metodoClavesSuscritasDespuesMod.Invoke(codigoCampo, valor, cambiarDeCampo)
      End If

    End If

    ' The coherence rule callback runs after every field change, whatever the key list holds and
    ' whether or not a post-change callback is set.
    If metodoPasoReglasCoherencia IsNot Nothing Then
      metodoPasoReglasCoherencia.Invoke()
    End If

  End Sub

  Private Sub netTramitVisor_CampoClick(ByVal codigoCampo As String, _
                                        ByVal valor As String) Handles netTramitVisor.CampoClick

    If metodoCampoBotonClick IsNot Nothing Then
      metodoCampoBotonClick.Invoke(codigoCampo, valor)
    End If

  End Sub

  ''' <summary>
  ''' True returns the splitter to panelAltura; False pushes it to the collapse threshold so only
  ''' the button stays visible.
  ''' </summary>
  Private Sub MaximizarDepuracion(ByVal mostrar As Boolean)

    If mostrar Then

      Me.splitContenidor.SplitterDistance = panelAltura

    Else

      Me.splitContenidor.SplitterDistance = Me.Height - Me.btnMinimitzarDepuracio.Height - 3

    End If

  End Sub

  ''' <summary>
  ''' The visual and page numbers are ignored; any form change simply reports the questionnaire as
  ''' modified.
  ''' </summary>
  Private Sub OnFireChangeFormul(ByVal numVisual As Integer, ByVal numPag As Integer)

    If Me.metodoCuestionarioModificado IsNot Nothing Then
      Me.metodoCuestionarioModificado.Invoke()
    End If

  End Sub

#End Region

#Region " Eventos "

  Public Event ImprimirRelacionesIncumplidas()
  Public Event MostrarAyudaDepuracion()
  Public Event CerrarDepuracion()

#End Region

End Class
