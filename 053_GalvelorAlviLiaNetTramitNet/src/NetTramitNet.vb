' A WinForms container control that hosts one Galvelor form in a viewer and exposes it to the
' hosting application through plain properties, methods and events. It owns one
' Negocio.Aplicacion, and every helper created in the constructor (viewer actions, memory,
' printing) works on that same instance. The properties forward to the application, its Propietats
' or Visor1, and the navigation, zoom and clipboard methods forward to AccionsVisor. The form is
' loaded either on Load or by Open after Load. Loading subscribes to the page collection's events
' and turns them into the public events here. Close, or the parent form closing, removes those
' subscriptions and quits the application.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Galvelor.alviLia.Visor
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.MiroRen
Imports System.Drawing
Imports Galvelor.alviLia.Visor.ClienteWinForms

Public Class NetTramitNet

#Region "enumerats"
    ''' <summary>
    ''' Mirrors Negocio.Aplicacion.eEspaiPintarTexte; EspacioSeparacionTexto converts between the
    ''' two case by case, so a new member needs a matching case in both its getter and its setter.
    ''' </summary>
    Public Enum eEspacioSeparacionTexto
        Pequeno
        Normal
        Grande
    End Enum

#End Region

#Region "camps privats"
    ''' <summary>
    ''' Standard Windows message codes for key down and system key down (keys pressed with Alt, or
    ''' F10), tested in ProcessKeyPreview so key-up messages never raise TeclaPulsada.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_SYSKEYDOWN As Integer = &H104
    ''' <summary>
    ''' The form definition to load; CarregarFormulari does nothing while it is Nothing, and
    ''' assigning it after Load has no visible effect until Open is called.
    ''' </summary>
    Private _form As Galvelor.alviLia.MiroRen.Formul = Nothing
    ''' <summary>
    ''' Created with the control and shared by the three helpers built in New, so all of them see
    ''' the same active form, page and field.
    ''' </summary>
    Private _aplicacio As New Galvelor.alviLia.Visor.Negocio.Aplicacion()
    Private _accionsVisor As AccionsVisor
    Private _alviLiaMem As Galvelor.alviLia.Visor.ES.alviLiaMemoria
    Private _impressio As Galvelor.alviLia.Visor.ES.Impressio
    ''' <summary>
    ''' True from the constructor; read only by CarregarFormulari, which closes the epigraph tree
    ''' right after creating the form when it is False, so the last MostrarArbolNavegacion choice
    ''' survives a reload.
    ''' </summary>
    Private _mostrarInicialmentArbre As Boolean
    ''' <summary>
    ''' Stays False until the Load handler has loaded the form; Open checks it so that calling Open
    ''' before Load does not load the form a second time.
    ''' </summary>
    Private _fetElLoad As Boolean
#End Region

#Region "propietats"
    ''' <summary>
    ''' Each property in this region stores nothing itself and reads or writes straight through to
    ''' _aplicacio, its Propietats or Visor1, so the value read is the one the application currently
    ''' holds.
    ''' </summary>
    Public Property MostrarTooltipsCampos() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarToolTips
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarToolTips = value
        End Set
    End Property

    Public Property validarCampoActivo As Boolean
        Get
            Return _aplicacio.ValidarCampoActivo
        End Get
        Set(value As Boolean)
            _aplicacio.ValidarCampoActivo = value
        End Set
    End Property

    Public Property Formulario() As Formul
        Get
            Return _form
        End Get
        Set(ByVal value As Formul)
            _form = value
        End Set
    End Property

    Public Property Modificable() As Boolean
        Get
            Return _aplicacio.Modificable
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Modificable = value
        End Set
    End Property

    Public Property MidaFontControl() As Integer
        Get
            Return _aplicacio.Propietats.MidaFontControl
        End Get
        Set(ByVal value As Integer)
            _aplicacio.Propietats.MidaFontControl = value
        End Set
    End Property

    Public Property NumDecimalsVisu() As Integer
        Get
            Return _aplicacio.Propietats.NumDecimalsVisu
        End Get
        Set(ByVal value As Integer)
            _aplicacio.Propietats.NumDecimalsVisu = value
        End Set
    End Property

    Public Property MostrarMarcaAiguaEnVisualitzacio() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarMarcaAiguaEnVisualitzacio
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarMarcaAiguaEnVisualitzacio = value
        End Set
    End Property

    Public Property MostrarAjudaEpigrafEnArbre() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarAjudaEpigrafEnArbre
        End Get
        Set(ByVal Value As Boolean)
            _aplicacio.Propietats.MostrarAjudaEpigrafEnArbre = Value
        End Set
    End Property
    Public Property RellenarValoresPorDefectoInicialmente() As Boolean
        Get
            Return _aplicacio.Propietats.OmplirValorsPerDefecteEnLoad
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.OmplirValorsPerDefecteEnLoad = value
        End Set
    End Property
    Public Property MostrarCalculadora() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarCalculadora
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarCalculadora = value
        End Set
    End Property

    Public Property MostrarOperacionesCalculadora() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarOperacionsCalculadora
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarOperacionsCalculadora = value
        End Set
    End Property

    Public Property MostrarIncDecDecimales() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarIncDecDecimals
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarIncDecDecimals = value
        End Set
    End Property


    Public Property MostrarEliminarDecimalesNoSignificativos() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarEliminarDecimalsNoSignificatius
        End Get
        Set(ByVal Value As Boolean)
            _aplicacio.Propietats.MostrarEliminarDecimalsNoSignificatius = Value
        End Set
    End Property


    Public Property EliminarDecimalesNoSignificativos() As Boolean
        Get
            Return _aplicacio.Propietats.EliminarDecimalsNosignificatius
        End Get
        Set(ByVal Value As Boolean)
            _aplicacio.Propietats.EliminarDecimalsNosignificatius = Value
        End Set
    End Property


    ''' <summary>
    ''' Depends on BarraDEines, which is Nothing until the application has at least one toolbar; in
    ''' that case the getter returns False and the setter is ignored, so setting this before the
    ''' form is loaded is lost.
    ''' </summary>
    Public Property MostrarToolbar() As Boolean
        Get
            Return If(BarraDEines() IsNot Nothing, BarraDEines.Visible, False)
        End Get
        Set(ByVal value As Boolean)
            If BarraDEines() IsNot Nothing Then
                BarraDEines.Visible = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' The constructor sets this to False, so the menu stays off unless the host turns it on.
    ''' </summary>
    Public Property MostrarMenu() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarMenu
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike most neighbours this goes to the Visor1 control rather than to the application
    ''' properties.
    ''' </summary>
    Public Property MostrarPanelesLaterales() As Boolean
        Get
            Return Visor1.MostrarPanellsToolbars
        End Get
        Set(ByVal value As Boolean)
            Visor1.MostrarPanellsToolbars = value
        End Set
    End Property


    Public Property MostrarTextoToolbar() As Boolean
        Get
            Return _aplicacio.Propietats.MostrarTextosToolbar
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MostrarTextosToolbar = value
        End Set
    End Property

    ''' <summary>
    ''' Also forced to False in the constructor.
    ''' </summary>
    Public Property MarcarCamposVacios() As Boolean
        Get
            Return _aplicacio.Propietats.MarcarCampsBuits
        End Get
        Set(ByVal value As Boolean)
            _aplicacio.Propietats.MarcarCampsBuits = value
        End Set
    End Property

    Public Property TipImp() As Integer
        Get
            Return _aplicacio.TipImp
        End Get
        Set(ByVal Value As Integer)
            _aplicacio.TipImp = Value
        End Set
    End Property

    Public Property RecordarUltimoCampoPagina() As Boolean
        Get
            Return _aplicacio.RecordarUltimCampPagina
        End Get
        Set(ByVal Value As Boolean)
            _aplicacio.RecordarUltimCampPagina = Value
        End Set
    End Property


    ''' <summary>
    ''' When the underlying value matches none of the three cases, the Select falls through and the
    ''' getter returns the enum's default, Pequeno.
    ''' </summary>
    Public Property EspacioSeparacionTexto() As eEspacioSeparacionTexto
        Get
            Select Case _aplicacio.EspaiPintarTexte
                Case Negocio.Aplicacion.eEspaiPintarTexte.Pequeno
                    Return eEspacioSeparacionTexto.Pequeno
                Case Negocio.Aplicacion.eEspaiPintarTexte.Normal
                    Return eEspacioSeparacionTexto.Normal
                Case Negocio.Aplicacion.eEspaiPintarTexte.Grande
                    Return eEspacioSeparacionTexto.Grande

            End Select
        End Get
        Set(ByVal Value As eEspacioSeparacionTexto)

            ' A value outside the three members leaves the application's setting unchanged.
            Select Case Value
                Case eEspacioSeparacionTexto.Pequeno
                    _aplicacio.EspaiPintarTexte = Negocio.Aplicacion.eEspaiPintarTexte.Pequeno

                Case eEspacioSeparacionTexto.Normal
                    _aplicacio.EspaiPintarTexte = Negocio.Aplicacion.eEspaiPintarTexte.Normal
                Case eEspacioSeparacionTexto.Grande
                    _aplicacio.EspaiPintarTexte = Negocio.Aplicacion.eEspaiPintarTexte.Grande

            End Select
        End Set
    End Property

    Public Property UICulture As String
        Get
            Return Visor1.UICulture
        End Get
        Set(value As String)
            Visor1.UICulture = value
        End Set
    End Property

#End Region

#Region "métodes públics"

    ''' <summary>
    ''' Builds an array sized to the menu count and fills it with each menu's Tag cast to
    ''' ToolStripMenuItem; with three menus it returns elements 0 to 2, with none a zero-length
    ''' array, and a Tag of another type makes CType throw.
    ''' </summary>
    Public Function BarresDMenu() As ToolStripMenuItem()
        Dim ms(_aplicacio.Menus.Count - 1) As ToolStripMenuItem
        For i = 0 To _aplicacio.Menus.Count - 1
            ms(i) = CType(_aplicacio.Menus(i).Tag, ToolStripMenuItem)
        Next

        Return ms

    End Function

    ''' <summary>
    ''' Only the first toolbar's Tag is returned; Nothing when the application has no toolbars,
    ''' which MostrarToolbar relies on.
    ''' </summary>
    Public Function BarraDEines() As ToolStrip
        If _aplicacio.ToolBars.Count > 0 Then
            Return CType(_aplicacio.ToolBars(0).Tag, ToolStrip)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Before Load has run this does nothing, because the Load handler will load the form itself;
    ''' afterwards it loads the current Formulario again.
    ''' </summary>
    Public Sub Open()
        If _fetElLoad Then
            CarregarFormulari()
        End If
    End Sub

    ''' <summary>
    ''' Sets the form first so the following Open loads this one.
    ''' </summary>
    Public Sub Open(form As Formul)
        Me.Formulario = form
        Me.Open()
    End Sub

    ''' <summary>
    ''' Follows the same shutdown path as closing the parent form.
    ''' </summary>
    Public Sub Close()
        SortirAplicacio()
    End Sub

    ''' <summary>
    ''' Validates and stores the value in the field editor currently open; returns True when no
    ''' editor is active. The cancel flag filled by ValidarValor is discarded.
    ''' </summary>
    Public Function GuardaValorCampoActivo(ByVal validar As Boolean) As Boolean
        If _aplicacio.ActiveVisorCamp IsNot Nothing Then
            Dim cancel As Boolean = False
            Return _aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(validar, cancel)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Two modes. With no form or an empty field name (in VB a Nothing string also equals
    ''' String.Empty), the active field is hidden, after first committing its editor value without
    ''' validation when the editor belongs to that same field. Otherwise the field's visual code is
    ''' looked up, and only a positive code whose visual has a value is shown. NumPag is compared
    ''' with NumPagina - 1: with active page NumPagina 3, a visual on NumPag 2 needs no page change,
    ''' while NumPag 4 shows Paginas(4) first.
    ''' </summary>
    Public Sub SituarCampo(ByVal formul As IIdFormul, ByVal campo As String)

        If formul Is Nothing OrElse campo = String.Empty Then

            If _aplicacio.ActiveCamp IsNot Nothing Then
                If _aplicacio.ActiveVisorCamp IsNot Nothing AndAlso
                   _aplicacio.ActiveVisorCamp.EditorCamp.Camp.Codi = _aplicacio.ActiveCamp.Codi Then

                    Dim cancel As Boolean = False
                    _aplicacio.ActiveVisorCamp.EditorCamp.ValidarValor(False, cancel)
                End If

                _aplicacio.ActiveCamp.Visible = False
                _aplicacio.ActiveCamp.NotifyChange("Visible a false")
            End If
        Else

            Dim codiVisual As Integer = Formulario.LocalizaNumVisual(formul, campo)
            If codiVisual > 0 Then
                Dim visu As Galvelor.alviLia.MiroRen.Visual = Formulario.GetVisual(codiVisual)
                If visu.ExisteValor Then
                    If visu.NumPag <> _aplicacio.ActivePagina.NumPagina - 1 Then
                        _aplicacio.Paginas(visu.NumPag).Show()
                    End If

                    _aplicacio.Camps.ItemPerCodiVisual(codiVisual).Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The outputs are reset first, so callers get Nothing and an empty name when there is no
    ''' active field, its visual code is negative, or no visual is found for it.
    ''' </summary>
    Public Sub ObtenerCampoActivo(ByRef form As IIdFormul, ByRef campo As String)
        form = Nothing
        campo = String.Empty

        Dim camp As Negocio.Camp = _aplicacio.ActiveCamp
        If camp IsNot Nothing Then
            Dim codi As Integer = camp.CodiVisual
            If codi >= 0 Then
                Dim visu As Galvelor.alviLia.MiroRen.Visual = Formulario.GetVisual(codi)
                If visu IsNot Nothing Then
                    form = Formulario.GetIdFV(visu.CampVisu.IndexFormuls)
                    campo = visu.NomCamp
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the text of the selected navigation node of the active form, or an empty string when
    ''' no node is selected.
    ''' </summary>
    Public Function ObtenerEpigrafeActual() As String

        Dim node As NodeArbreNavegacio = _aplicacio.ActiveFormulario.ActiveNodeArbreNavegacio
        If node IsNot Nothing Then
            Return node.Text
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Reads the help file from the navigation tree of Formulario, so Formulario must already be
    ''' assigned.
    ''' </summary>
    Public Function ObtenerFicheroAsociadoArbol() As String

        Return Formulario.ArbreNavegacioPagines.FitxerAjut

    End Function


    ''' <summary>
    ''' Same lookup as ObtenerEpigrafeActual but returns the node's Link.
    ''' </summary>
    Public Function ObtenerIndiceAsociadoEpigrafeActual() As String

        Dim node As NodeArbreNavegacio = _aplicacio.ActiveFormulario.ActiveNodeArbreNavegacio
        If node IsNot Nothing Then
            Return node.Link
        Else
            Return String.Empty
        End If

    End Function
#End Region

    ''' <summary>
    ''' The three overloads all print directly with DirecteTransformadaTipoImpresion; they differ
    ''' only in how many PrintEventArgs arguments are given (print type, then 0 and the watermark
    ''' flag) and leave the rest to PrintEventArgs defaults.
    ''' </summary>
    Public Sub Imprimir()
        _aplicacio.Print(Me, New Negocio.PrintEventArgs(Negocio.eTipusImpressio.DirecteTransformadaTipoImpresion))
    End Sub

    Public Sub Imprimir(tipImp As Integer)
        _aplicacio.Print(Me, New Negocio.PrintEventArgs(Negocio.eTipusImpressio.DirecteTransformadaTipoImpresion, String.Empty, tipImp))
    End Sub

    Public Sub Imprimir(tipImp As Integer, incluirMarcaAgua As Boolean)
        _aplicacio.Print(Me, New Negocio.PrintEventArgs(Negocio.eTipusImpressio.DirecteTransformadaTipoImpresion, String.Empty, tipImp, 0, incluirMarcaAgua))
    End Sub

    ''' <summary>
    ''' Uses the PrintEventArgs constructor that takes a Boolean second argument, passing False.
    ''' </summary>
    Public Sub ImprimirCuestionarioEnBlanco()
        _aplicacio.Print(Me, New Negocio.PrintEventArgs(Negocio.eTipusImpressio.DirecteTransformadaTipoImpresion, False))
    End Sub


    ''' <summary>
    ''' The clipboard, zoom, scroll and page methods below forward to _accionsVisor, which exists
    ''' from construction on and acts on whatever the shared application has loaded.
    ''' </summary>
    Public Sub CortarTexto()
        _accionsVisor.Tallar()
    End Sub

    Public Sub CopiarTexto()
        _accionsVisor.Copiar()
    End Sub

    Public Sub PegarTexto()
        _accionsVisor.Enganxar()
    End Sub

    Public Sub ZoomAcercar()
        _accionsVisor.FerZoomAmpliar()
    End Sub

    Public Sub ZoomAlejar()
        _accionsVisor.FerZoomReduir()
    End Sub

    Public Sub ZoomAltura()
        _accionsVisor.FerZoomAlcada()
    End Sub

    Public Sub ZoomAnchura()
        _accionsVisor.FerZoomAmplada()

    End Sub

    ''' <summary>
    ''' PosicionarScrollbar takes (horizontal, far end): the four wrappers pair True/False for
    ''' horizontal or vertical with True/False for right/bottom or left/top.
    ''' </summary>
    Public Sub PosicionarScrollbarHorLimiteDerecho()
        _accionsVisor.PosicionarScrollbar(True, True)
    End Sub

    Public Sub PosicionarScrollbarHorLimiteIzquierdo()
        _accionsVisor.PosicionarScrollbar(True, False)
    End Sub

    Public Sub PosicionarScrollbarVerLimiteAbajo()
        _accionsVisor.PosicionarScrollbar(False, True)
    End Sub

    Public Sub PosicionarScrollbarVerLimiteArriba()
        _accionsVisor.PosicionarScrollbar(False, False)
    End Sub

    ''' <summary>
    ''' Returns 0 when no form or no page is active.
    ''' </summary>
    Public Function ObtenerPaginaActual() As Integer
        If _aplicacio.ActiveFormulario IsNot Nothing AndAlso _aplicacio.ActiveFormulario.ActivePagina IsNot Nothing Then
            Return _aplicacio.ActiveFormulario.ActivePagina.NumPagina
        Else
            Return 0
        End If
    End Function

    Public Sub SituarPagina(ByVal numPagina As Integer)
        _accionsVisor.SituarPagina(numPagina)
    End Sub

    ''' <summary>
    ''' True selects Horizontal split orientation and False selects Vertical; activarPrimera is
    ''' passed through unchanged.
    ''' </summary>
    Public Sub SituarPaginas(numPagina1 As Integer, numPagina2 As Integer, ByVal orientacioHoritzontal As Boolean, ByVal activarPrimera As Boolean)
        Dim orientacio As Negocio.Aplicacion.eOrientacioSplit
        If orientacioHoritzontal Then
            orientacio = Negocio.Aplicacion.eOrientacioSplit.Horizontal
        Else
            orientacio = Negocio.Aplicacion.eOrientacioSplit.Vertical
        End If

        _accionsVisor.SituarPagines(numPagina1, numPagina2, orientacio, activarPrimera)
    End Sub

    Public Sub PaginaPrimera()
        _accionsVisor.PrimeraPagina()

    End Sub

    Public Sub PaginaAnterior()
        _accionsVisor.AnteriorPagina()
    End Sub

    Public Sub PaginaSiguiente()
        _accionsVisor.SeguentPagina()
    End Sub

    Public Sub PaginaUltima()
        _accionsVisor.UltimaPagina()
    End Sub

    ''' <summary>
    ''' Remembers the choice for later loads as well as applying it to the form shown now.
    ''' </summary>
    Public Sub MostrarArbolNavegacion(ByVal bMostrar As Boolean)
        _mostrarInicialmentArbre = bMostrar
        _accionsVisor.MostrarAbreEpigrafs(bMostrar)
    End Sub

    Public Sub AyudaEpigrafe()
        _accionsVisor.MostraAjudaNodeArbreNavegacio(Me)
    End Sub

    Public Sub EliminarDivision()
        _accionsVisor.TreureDivisio()
    End Sub
    Public Sub EliminarNodoArbol(ByVal textoNodo As String)
        _accionsVisor.EliminarNodeArbre(textoNodo)
    End Sub

#Region "eventos"

    ''' <summary>
    ''' These events are raised only from the private handlers below; the ByRef flags in
    ''' CampoCambiadoInicio and CampoCambiadoFin let subscribers send a decision back to the
    ''' application.
    ''' </summary>
    Public Delegate Sub CampoEnterFocusDelegate(ByVal codigoVisual As Long, ByVal codigoCampo As String)
    Public Event CampoEnterFocus As CampoEnterFocusDelegate

    Public Delegate Sub CampoCambiadoInicioDelegate(ByVal codigoCampo As String, ByVal valorNuevo As String, ByRef cancel As Boolean)
    Public Event CampoCambiadoInicio As CampoCambiadoInicioDelegate

    Public Delegate Sub CampoCambiadoFinDelegate(ByVal codigoCampo As String, ByVal valor As String, ByRef cambiarDeCampo As Boolean)
    Public Event CampoCambiadoFin As CampoCambiadoFinDelegate

    Public Delegate Sub CampoClickDelegate(ByVal codigoCampo As String, ByVal valor As String)
    Public Event CampoClick As CampoClickDelegate

    Public Delegate Sub NodoArbolSeleccionadoDelegate(ByVal nodeArbreNavegacio As Negocio.NodeArbreNavegacio, ByVal e As System.ComponentModel.CancelEventArgs)
    Public Event NodoArbolSeleccionado As NodoArbolSeleccionadoDelegate

    ''' <summary>
    ''' Raised only for key-down messages whose key is not a letter or a digit; see
    ''' ProcessKeyPreview.
    ''' </summary>
    Public Delegate Sub TeclaPulsadaDelegate(tecla As Keys)
    Public Event TeclaPulsada As TeclaPulsadaDelegate

    Public Delegate Sub PaginaCambiadaDelegate(paginaActual As Integer, paginasTotales As Integer)
    Public Event PaginaCambiada As PaginaCambiadaDelegate

    Public Delegate Sub LoadCompletoDelegate()
    Public Event LoadCompleto As LoadCompletoDelegate


#End Region
#Region "mètodes protegits"

    ''' <summary>
    ''' The low 16 bits of WParam are the virtual-key code. Letters A to Z, top-row digits and
    ''' numeric-pad digits are filtered out, and anything else is raised: F5 (116) lies outside all
    ''' three ranges and is reported, while A (65) is not. The base call always runs, so the event
    ''' only observes the key and never consumes it.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
        Dim tecla As Keys = (m.WParam.ToInt32 And &HFFFF)

        If m.Msg = WM_KEYDOWN OrElse m.Msg = WM_SYSKEYDOWN Then

            If (tecla < Keys.A OrElse tecla > Keys.Z) Then

                If (tecla < Keys.D0 OrElse tecla > Keys.D9) Then

                    If (tecla < Keys.NumPad0 OrElse tecla > Keys.NumPad9) Then

                        RaiseEvent TeclaPulsada(tecla)
                    End If
                End If
            End If

        End If
        Return MyBase.ProcessKeyPreview(m)
    End Function

#End Region

#Region "mètodes privats"

    ''' <summary>
    ''' All three helpers get the same _aplicacio. TabStop is turned off for the container itself;
    ''' the menu and the marking of empty fields start off, the tree starts shown, and the form is
    ''' marked as not yet loaded.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Me._accionsVisor = New Galvelor.alviLia.Visor.ClienteWinForms.AccionsVisor(_aplicacio)
        Me._alviLiaMem = New Galvelor.alviLia.Visor.ES.alviLiaMemoria(_aplicacio)
        Me._impressio = New Galvelor.alviLia.Visor.ES.Impressio(_aplicacio)
        Me.TabStop = False
        _aplicacio.Propietats.MostrarMenu = False
        _aplicacio.Propietats.MarcarCampsBuits = False
        _mostrarInicialmentArbre = True
        _fetElLoad = False
        ' Añada cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Closing the hosting form will then quit the application; when there is no parent form
    ''' nothing is hooked and the host has to call Close. The loaded flag is set only after loading,
    ''' so a LoadCompleto subscriber that calls Open reloads the form.
    ''' </summary>
    Private Sub NetTramitNet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Me.ParentForm IsNot Nothing Then
            AddHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If

        CarregarFormulari()

        _fetElLoad = True

        RaiseEvent LoadCompleto()
    End Sub

    ''' <summary>
    ''' Runs SortirAplicacio, which also unhooks this handler.
    ''' </summary>
    Private Sub ParentForm_FormClosed(sender As Object, e As FormClosedEventArgs)
        SortirAplicacio()
    End Sub

    ''' <summary>
    ''' Only page updates are reported. With an open editor, its field code and edited value are
    ''' used; otherwise sArgs.Data is split on "|": "C12|45" gives key C12 and value 45, "a|b|c"
    ''' ignores c, and data without a pipe raises nothing. cancel is passed by reference, so a
    ''' subscriber's choice goes back to whoever raised the update.
    ''' </summary>
    Private Sub Formulario_BeginUpdate(ByVal item As ItemBase, ByVal sArgs As StringArgs, ByRef cancel As Boolean)
        If TypeOf item Is Negocio.Pagina _
        Then
            If (Not _aplicacio.ActiveVisorCamp Is Nothing) _
            AndAlso (Not _aplicacio.ActiveVisorCamp.EditorCamp Is Nothing) _
            Then
                Dim editor As Negocio.IEditorCamp = _aplicacio.ActiveVisorCamp.EditorCamp
                RaiseEvent CampoCambiadoInicio(editor.Camp.Codi, editor.ValorEditat, cancel)
            Else
                Dim key As String
                Dim val As String
                Dim aVals() As String = sArgs.Data.Split(CChar("|"))
                If aVals.Length > 1 Then
                    key = aVals(0)
                    val = aVals(1)

                    RaiseEvent CampoCambiadoInicio(key, val, cancel)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' key and val start empty, so the event is still raised with empty strings when there is
    ''' neither an editor nor an active field. cambiarDeCampo starts True, so with no subscriber the
    ''' application is told to move on to the next field.
    ''' </summary>
    Private Sub Formulario_EndUpdate(ByVal item As ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.Pagina _
        Then
            Dim key As String = String.Empty
            Dim val As String = String.Empty
            Dim cambiarDeCampo As Boolean = True
            ' Caso que hayamos hecho "Enter" en un campo de texto enlongado: El codi i el valor son los de el campo entero transformado sin salto de linea
            If (Not _aplicacio.ActiveVisorCamp Is Nothing) _
            AndAlso (Not _aplicacio.ActiveVisorCamp.EditorCamp Is Nothing) _
            Then
                Dim editor As Negocio.IEditorCamp = _aplicacio.ActiveVisorCamp.EditorCamp
                key = editor.Camp.Codi
                val = editor.ValorEditat
            Else
                Dim camp As Negocio.Camp = _aplicacio.ActiveCamp
                If (Not camp Is Nothing) Then
                    key = camp.Codi
                    val = camp.Valor
                End If
            End If
            RaiseEvent CampoCambiadoFin(key, val, cambiarDeCampo)
            _aplicacio.FerCanviCamp = cambiarDeCampo

        End If
    End Sub

    ''' <summary>
    ''' Reports the shown page's NumPagina together with the total page count.
    ''' </summary>
    Private Sub Formulario_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Negocio.Pagina Then
            Dim pagina As Negocio.Pagina = CType(item, Negocio.Pagina)

            RaiseEvent PaginaCambiada(pagina.NumPagina, _aplicacio.Paginas.Count)
        End If
    End Sub

    ''' <summary>
    ''' Clicks on anything other than a field are ignored.
    ''' </summary>
    Private Sub Formulario_OnItemClicked(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.Camp Then
            Dim camp As Negocio.Camp = CType(item, Negocio.Camp)

            RaiseEvent CampoClick(camp.Codi, camp.Valor)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a form. Otherwise it creates the application on the form, closes the
    ''' tree if it must start hidden, subscribes to the page collection, shows the form and its
    ''' active page, and zooms to fit the height when a page viewer exists. OnVisorCampShow is
    ''' removed before being added, so repeated loads keep a single subscription to that
    ''' application-level event.
    ''' </summary>
    Private Sub CarregarFormulari()
        If _form IsNot Nothing Then
            _aplicacio.Create(Nothing, New NewEventArgs(_form))

            If Not _mostrarInicialmentArbre Then _aplicacio.ActiveFormulario.ArbreEpigrafs.Close()

            AddHandler _aplicacio.ActiveFormulario.Pagines.OnItemBeginUpdate, AddressOf Formulario_BeginUpdate
            AddHandler _aplicacio.ActiveFormulario.Pagines.OnItemEndUpdate, AddressOf Formulario_EndUpdate
            AddHandler _aplicacio.ActiveFormulario.Pagines.OnItemShow, AddressOf Formulario_OnItemShow

            AddHandler _aplicacio.ActiveFormulario.Pagines.OnItemClicked, AddressOf Formulario_OnItemClicked

            RemoveHandler _aplicacio.OnVisorCampShow, AddressOf Aplicacion_OnVisorCampShow
            AddHandler _aplicacio.OnVisorCampShow, AddressOf Aplicacion_OnVisorCampShow

            _aplicacio.ActiveFormulario.Show()

            _aplicacio.ActivePagina.Show()

            If _aplicacio.ActiveVisorPagina IsNot Nothing Then
                _aplicacio.ActiveVisorPagina.FerZoom(eTipusZoomAjustament.Alcada)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unhooking the parent's FormClosed keeps a Close followed by the parent closing from running
    ''' this twice. Handlers are detached from the current form only when one is active, but Quit is
    ''' called either way.
    ''' </summary>
    Private Sub SortirAplicacio()
        If Me.ParentForm IsNot Nothing Then
            RemoveHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
        End If

        If _aplicacio.ActiveFormulario IsNot Nothing Then

            RemoveHandler _aplicacio.ActiveFormulario.Pagines.OnItemBeginUpdate, AddressOf Formulario_BeginUpdate
            RemoveHandler _aplicacio.ActiveFormulario.Pagines.OnItemEndUpdate, AddressOf Formulario_EndUpdate
            RemoveHandler _aplicacio.ActiveFormulario.Pagines.OnItemShow, AddressOf Formulario_OnItemShow
            RemoveHandler _aplicacio.ActiveFormulario.Pagines.OnItemClicked, AddressOf Formulario_OnItemClicked

            RemoveHandler _aplicacio.OnVisorCampShow, AddressOf Aplicacion_OnVisorCampShow
        End If

        _aplicacio.Quit(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Unselected nodes are ignored; e is passed through so a subscriber can cancel the selection.
    ''' </summary>
    Private Sub Visor1_NodeEpigrafSelect(ByVal nodeEpigraf As Negocio.NodeArbreNavegacio, e As CancelEventArgs) Handles Visor1.NodeEpigrafSelect
        If nodeEpigraf.Selected Then
            RaiseEvent NodoArbolSeleccionado(nodeEpigraf, e)
        End If
    End Sub

    ''' <summary>
    ''' Reports the visual code and field code of the editor now shown; nothing is raised when no
    ''' editor is active.
    ''' </summary>
    Private Sub Aplicacion_OnVisorCampShow(ByVal source As Object, ByVal e As EventArgs)
        'Si estem en un camp enlongat, quan valoracio=text transformat... obtenim el codi editat (sense /n)
        If _aplicacio.ActiveVisorCamp IsNot Nothing Then
            Dim source_VisorCamp As Negocio.VisorCamp = _aplicacio.ActiveVisorCamp
            RaiseEvent CampoEnterFocus(source_VisorCamp.EditorCamp.Camp.CodiVisual, source_VisorCamp.EditorCamp.Camp.Codi)
        End If
    End Sub

#End Region

End Class
