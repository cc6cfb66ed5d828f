' Builds the viewer's Windows Forms toolbar and keeps it in step with a business-layer toolbar
' model registered in the application. The constructor creates and lays out the ToolStrip items.
' Inicialitza, which must follow, creates a "Standard" ToolBar with one ToolBarItem per strip item
' (linked through Tag), wires clicks both ways and subscribes to application and form events. A
' click goes from a ToolStripButton to its ToolBarItem and then to one AccionsVisor method. State
' flows back the other way: the Canviar* methods set Enabled, Visible and Selected on the items
' and call NotifyChange, and toolbar_OnChange copies that state onto the strip.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base


Public Class ToolBarVisorStandard
    Inherits System.Windows.Forms.ToolStrip

    ''' <summary>
    ''' Application model supplied by Inicialitza. Every refresh method reads its properties, active
    ''' form, page and field, so none of them can run before Inicialitza.
    ''' </summary>
    Private _aplicacio As Aplicacion
    ''' <summary>
    ''' Created in Inicialitza from the same application; each item OnClick handler forwards to one
    ''' of its methods.
    ''' </summary>
    Private _accionsVisor As AccionsVisor
    ''' <summary>
    ''' Business toolbar keyed "Standard", Nothing until ConstrueixToolBarNegoci runs.
    ''' HabilitarBotonsToolbar and AplicaVisibilitatTextesBotons dereference it, which is why
    ''' Inicialitza builds it first.
    ''' </summary>
    Private _standardToolBar As Base.ToolBar = Nothing

#Region "Constants"
    ''' <summary>
    ''' Keys given to Items.Create in ConstrueixToolBarNegoci and used again with Items(key) in the
    ''' refresh methods. A key changed in one place but not the other makes the later lookup miss.
    ''' </summary>
    Private Const BOTO_IMPRIMIR As String = "Impimir"
    Private Const BOTO_VISTA_PREVIA As String = "ImpimirVistaPrevia"
    Private Const BOTO_TALLAR As String = "Tallar"
    Private Const BOTO_COPIAR As String = "Copiar"
    Private Const BOTO_ENGANXAR As String = "Enganxar"
    Private Const BOTO_ZOOM_ACOSTAR As String = "Acercar"
    Private Const BOTO_ZOOM_ALLUNYAR As String = "Alejar"
    Private Const BOTO_ZOOM_REGIO As String = "Regio"
    Private Const BOTO_ZOOM_AMPLADA As String = "AjustarAmplada"
    Private Const BOTO_ZOOM_ALCADA As String = "AjustarAlcada"
    Private Const BOTO_PAG_SEGUENT As String = "PagSiguiente"
    Private Const BOTO_PAG_ANTERIOR As String = "PagAnterior"
    Private Const BOTO_PAG_PRIMERA As String = "PagPrimera"
    Private Const BOTO_PAG_ULTIMA As String = "PagUltima"
    Private Const BOTO_DECNUMDECIMALS As String = "DecNumDecimals"
    Private Const LABEL_NUMDECIMALS As String = "NumDecimals"
    Private Const BOTO_INCNUMDECIMALS As String = "IncNumDecimals"
    Private Const BOTO_CALCULADORA As String = "Calculadora"
    Private Const BOTO_ELIMINADECIMALS As String = "EliminaDecimals"
    Private Const BOTO_ARBRE As String = "Arbre"
    Private Const BOTO_DIVIDIR_HORITZONTAL As String = "DividirHoritzontal"
    Private Const BOTO_DIVIDIR_VERTICAL As String = "DividirVertical"
    Private Const BOTO_AJUDA_EPIGRAF As String = "Ajuda Epígraf"
    Private Const BOTO_MARCARCAMPSBUITS As String = "MarcarVacios"
    Private Const BOTO_MARCARVALORSINCORRECTES As String = "MarcarIncorrectos"
    Private Const BOTO_TOOLTIPS As String = "ToolTips"


    ''' <summary>
    ''' Keys for the separator items. SEPARADOR_n wraps ToolStripSeparatorn, whose place on screen
    ''' comes from InicialitzaToolBar. For example, SEPARADOR_1 is the separator between the print
    ''' buttons and cut/copy/paste.
    ''' </summary>
    Private Const SEPARADOR_1 As String = "Separador1"
    Private Const SEPARADOR_2 As String = "Separador2"
    Private Const SEPARADOR_3 As String = "Separador3"
    Private Const SEPARADOR_4 As String = "Separador4"
    Private Const SEPARADOR_5 As String = "Separador5"
#End Region

    ''' <summary>
    ''' Last form whose handlers AfegeixHandlersFormulari attached. EliminaHandlersFormulari does
    ''' not reset it, so it can still refer to a deselected form, which Aplicacion_OnQuit then
    ''' detaches again.
    ''' </summary>
    Private _formulariMostrat As Formulari = Nothing

    ''' <summary>
    ''' Only the ToolStrip items are built here; the toolbar has no application, business items or
    ''' click wiring until Inicialitza is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InicialitzaToolBar()
    End Sub

    ''' <summary>
    ''' Call once, after construction. A second call would create and register another "Standard"
    ''' toolbar and subscribe every handler again, so each event would then be handled twice.
    ''' </summary>
    Public Sub Inicialitza(ByVal app As Aplicacion)
        _aplicacio = app
        ' Order matters: _aplicacio is set before AccionsVisor and the business toolbar are built,
        ' and the toolbar is built before the handlers and the refreshes that read
        ' _standardToolBar.
        _accionsVisor = New AccionsVisor(_aplicacio)
        ConstrueixToolBarNegoci()

        AfegeixHandlersAplicacio()
        ' Starts with every item disabled; items come back only when Formularis_OnItemSelect
        ' reports a selected form.
        HabilitarBotonsToolbar(False)
        ' Applies the text-visibility property once now; later changes arrive through
        ' Propietats_OnChange.
        AplicaVisibilitatTextesBotons()
    End Sub

    ''' <summary>
    ''' Creates every ToolStrip item and adds it to Items in on-screen order. The business items
    ''' built later in ConstrueixToolBarNegoci are found by key or by Tag, so their order in that
    ''' collection does not decide the layout.
    ''' </summary>
    Private Sub InicialitzaToolBar()

        btnImprimir = New System.Windows.Forms.ToolStripButton
        btnImprimirVistaPrevia = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        btnTallar = New System.Windows.Forms.ToolStripButton
        btnCopiar = New System.Windows.Forms.ToolStripButton
        btnEnganxar = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        btnApropar = New System.Windows.Forms.ToolStripButton
        btnAllunyar = New System.Windows.Forms.ToolStripButton
        btnAjustarAmplada = New System.Windows.Forms.ToolStripButton
        btnAjustarAlcada = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        btnPagPrimera = New System.Windows.Forms.ToolStripButton
        btnPagAnterior = New System.Windows.Forms.ToolStripButton
        btnPagSeguent = New System.Windows.Forms.ToolStripButton
        btnPagUltima = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        btnArbre = New System.Windows.Forms.ToolStripButton
        btnDividirHoritzontal = New System.Windows.Forms.ToolStripButton
        btnDividirVertical = New System.Windows.Forms.ToolStripButton
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        btnMarcarCampsBuits = New System.Windows.Forms.ToolStripButton
        btnMarcarValorsIncorrectes = New System.Windows.Forms.ToolStripButton
        btnToolTips = New System.Windows.Forms.ToolStripButton
        btnAjudaEpigraf = New System.Windows.Forms.ToolStripButton
        btnIncNumDecimals = New System.Windows.Forms.ToolStripButton
        lblNumDecimals = New System.Windows.Forms.ToolStripLabel
        btnDecNumDecimals = New System.Windows.Forms.ToolStripButton
        btnEliminarDecimals = New System.Windows.Forms.ToolStripButton
        btnCaluladora = New System.Windows.Forms.ToolStripButton
        '
        'tbrStandard
        '
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "tbrStandard"
        Me.Size = New System.Drawing.Size(392, 25)
        Me.TabIndex = 1
        Me.Text = "ToolStrip1"
        '
        'btnImprimir
        '
        btnImprimir.Name = "btnImprimir"
        ' Image above text is the starting style for every button. AplicaVisibilitatTextesBotons
        ' later switches all buttons to image only when the application property asks for no text.
        btnImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        ' Magenta pixels in the resource bitmap are drawn transparent, the usual key colour for
        ' toolbar images.
        btnImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        btnImprimir.Size = New System.Drawing.Size(23, 22)
        btnImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ' Image, caption and tooltip all come from project resources, so they can change without
        ' touching this code.
        btnImprimir.Image = My.Resources.Imprimir
        btnImprimir.Text = My.Resources.Strings.ToolBarVisorStandard_btnImprimir_Text
        btnImprimir.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnImprimir_ToolTip

        ' Each strip item is added right after being set up, so the order of these Add calls is
        ' the left-to-right order on screen.
        Items.Add(btnImprimir)
        '
        'btnImprimirVistaPrevia
        '
        btnImprimirVistaPrevia.Name = "btnImprimirVistaPrevia"
        btnImprimirVistaPrevia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnImprimirVistaPrevia.ImageTransparentColor = System.Drawing.Color.Magenta
        btnImprimirVistaPrevia.Size = New System.Drawing.Size(23, 22)
        btnImprimirVistaPrevia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnImprimirVistaPrevia.Image = My.Resources.ImprimirVistaPrevia
        btnImprimirVistaPrevia.Text = My.Resources.Strings.ToolBarVisorStandard_btnImprimirVistaPrevia_Text
        btnImprimirVistaPrevia.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnImprimirVistaPrevia_TolTip
        Items.Add(btnImprimirVistaPrevia)
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        ' This separator is the one wrapped by SEPARADOR_1, which HabilitarBotonsToolbar hides
        ' together with cut, copy and paste when the application is not modifiable.
        Items.Add(ToolStripSeparator1)

        '
        'btnTallar
        '
        btnTallar.Name = "btnTallar"
        btnTallar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnTallar.ImageTransparentColor = System.Drawing.Color.Magenta
        btnTallar.Size = New System.Drawing.Size(23, 22)
        btnTallar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnTallar.Image = My.Resources.Tallar
        btnTallar.Text = My.Resources.Strings.ToolBarVisorStandard_btnTallar_Text
        btnTallar.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnTallar_ToolTip

        Items.Add(btnTallar)
        '
        'btnCopiar
        '
        btnCopiar.Name = "btnCopiar"
        btnCopiar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnCopiar.ImageTransparentColor = System.Drawing.Color.Magenta
        btnCopiar.Size = New System.Drawing.Size(23, 22)
        btnCopiar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnCopiar.Image = My.Resources.Copiar
        btnCopiar.Text = My.Resources.Strings.ToolBarVisorStandard_btnCopiar_Text
        btnCopiar.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnCopiar_ToolTip

        Items.Add(btnCopiar)
        '
        'btnEnganxar
        '
        btnEnganxar.Name = "btnEnganxar"
        btnEnganxar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnEnganxar.ImageTransparentColor = System.Drawing.Color.Magenta
        btnEnganxar.Size = New System.Drawing.Size(23, 22)
        btnEnganxar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnEnganxar.Image = My.Resources.Enganxar
        btnEnganxar.Text = My.Resources.Strings.ToolBarVisorStandard_btnEnganxar_Text
        btnEnganxar.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnEnganxar_ToolTip

        Items.Add(btnEnganxar)

        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        Items.Add(ToolStripSeparator2)

        '
        'btnApropar
        '
        btnApropar.Name = "btnApropar"
        btnApropar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnApropar.ImageTransparentColor = System.Drawing.Color.Magenta
        btnApropar.Size = New System.Drawing.Size(23, 22)
        btnApropar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnApropar.Image = My.Resources.Apropar
        btnApropar.Text = My.Resources.Strings.ToolBarVisorStandard_btnApropar_Text
        btnApropar.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnApropar_ToolTip

        Items.Add(btnApropar)
        '
        'btnAllunyar
        '
        btnAllunyar.Name = "btnAllunyar"
        btnAllunyar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnAllunyar.ImageTransparentColor = System.Drawing.Color.Magenta
        btnAllunyar.Size = New System.Drawing.Size(23, 22)
        btnAllunyar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnAllunyar.Image = My.Resources.Allunyar
        btnAllunyar.Text = My.Resources.Strings.ToolBarVisorStandard_btnAllunyar_Text
        btnAllunyar.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAllunyar_ToolTip

        Items.Add(btnAllunyar)
        '
        'btnAjustarAmplada
        '
        btnAjustarAmplada.Name = "btnAjustarAmplada"
        btnAjustarAmplada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnAjustarAmplada.ImageTransparentColor = System.Drawing.Color.Magenta
        btnAjustarAmplada.Size = New System.Drawing.Size(23, 22)
        btnAjustarAmplada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnAjustarAmplada.Image = My.Resources.AjustarAmplada
        btnAjustarAmplada.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAmplada_Text
        btnAjustarAmplada.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAmplada_ToolTip

        Items.Add(btnAjustarAmplada)
        '
        'btnAjustarAlcada
        '
        btnAjustarAlcada.Name = "btnAjustarAlcada"
        btnAjustarAlcada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnAjustarAlcada.ImageTransparentColor = System.Drawing.Color.Magenta
        btnAjustarAlcada.Size = New System.Drawing.Size(23, 22)
        btnAjustarAlcada.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnAjustarAlcada.Image = My.Resources.AjustarAlcada
        btnAjustarAlcada.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAlcada_Text
        btnAjustarAlcada.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAlcada_ToolTip

        Items.Add(btnAjustarAlcada)
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        Items.Add(ToolStripSeparator3)
        '
        'btnPagPrimera
        '
        btnPagPrimera.Name = "btnPagPrimera"
        btnPagPrimera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnPagPrimera.ImageTransparentColor = System.Drawing.Color.Magenta
        btnPagPrimera.Size = New System.Drawing.Size(23, 22)
        btnPagPrimera.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnPagPrimera.Image = My.Resources.PagPrimera
        btnPagPrimera.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagPrimera_Text
        btnPagPrimera.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagPrimera_ToolTip

        Items.Add(btnPagPrimera)
        '
        'btnPagAnterior
        '
        btnPagAnterior.Name = "btnPagAnterior"
        btnPagAnterior.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnPagAnterior.ImageTransparentColor = System.Drawing.Color.Magenta
        btnPagAnterior.Size = New System.Drawing.Size(23, 22)
        btnPagAnterior.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnPagAnterior.Image = My.Resources.PagAnterior
        btnPagAnterior.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagAnterior_Text
        btnPagAnterior.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagAnterior_ToolTip

        Items.Add(btnPagAnterior)
        '
        'btnPagSeguent
        '
        btnPagSeguent.Name = "btnPagSeguent"
        btnPagSeguent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnPagSeguent.ImageTransparentColor = System.Drawing.Color.Magenta
        btnPagSeguent.Size = New System.Drawing.Size(23, 22)
        btnPagSeguent.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnPagSeguent.Image = My.Resources.PagSeguent
        btnPagSeguent.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagSeguent_Text
        btnPagSeguent.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagSeguent_ToolTip

        Items.Add(btnPagSeguent)
        '
        'btnPagUltima
        '
        btnPagUltima.Name = "btnPagUltima"
        btnPagUltima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnPagUltima.ImageTransparentColor = System.Drawing.Color.Magenta
        btnPagUltima.Size = New System.Drawing.Size(23, 22)
        btnPagUltima.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnPagUltima.Image = My.Resources.PagUltima
        btnPagUltima.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagUltima_Text
        btnPagUltima.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagUltima_ToolTip

        Items.Add(btnPagUltima)

        ' Hidden at start. CanviarBotoCalculadora shows it only when the calculator property is on
        ' and the application is modifiable.
        btnCaluladora.Name = "btnCalculadora"
        btnCaluladora.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnCaluladora.ImageTransparentColor = System.Drawing.Color.Magenta
        btnCaluladora.Size = New System.Drawing.Size(23, 22)
        btnCaluladora.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnCaluladora.Image = My.Resources.Calculadora
        btnCaluladora.Text = My.Resources.Strings.ToolBarVisorStandard_btnCalculadora_Text
        btnCaluladora.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnCalculadora_ToolTip
        btnCaluladora.Visible = False
        Items.Add(btnCaluladora)

        btnDecNumDecimals.Name = "btnDecNumDecimals"
        btnDecNumDecimals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnDecNumDecimals.ImageTransparentColor = System.Drawing.Color.Magenta
        btnDecNumDecimals.Size = New System.Drawing.Size(23, 22)
        btnDecNumDecimals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnDecNumDecimals.Image = My.Resources.DecNumDecimals
        btnDecNumDecimals.Text = My.Resources.Strings.ToolBarVisorStandard_btnDecNumDecimals_Text
        btnDecNumDecimals.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDecNumDecimals_ToolTip

        Items.Add(btnDecNumDecimals)

        ' Text-only label between the decrement and increment buttons. "--" stays until
        ' CanviarBotonsNumDecimals writes the current count, which it does only while the label is
        ' visible.
        lblNumDecimals.Name = "lblNumDecimals"
        lblNumDecimals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        lblNumDecimals.Size = New System.Drawing.Size(23, 22)
        lblNumDecimals.Text = "--"

        Items.Add(lblNumDecimals)

        btnIncNumDecimals.Name = "btnIncNumDecimals"
        btnIncNumDecimals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnIncNumDecimals.ImageTransparentColor = System.Drawing.Color.Magenta
        btnIncNumDecimals.Size = New System.Drawing.Size(23, 22)
        btnIncNumDecimals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnIncNumDecimals.Image = My.Resources.IncNumDecimals
        btnIncNumDecimals.Text = My.Resources.Strings.ToolBarVisorStandard_btnIncNumDecimals_Text
        btnIncNumDecimals.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnIncNumDecimals_ToolTip

        Items.Add(btnIncNumDecimals)

        btnEliminarDecimals.Name = "btnEliminarDecimals"
        btnEliminarDecimals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnEliminarDecimals.ImageTransparentColor = System.Drawing.Color.Magenta
        btnEliminarDecimals.Size = New System.Drawing.Size(23, 22)
        btnEliminarDecimals.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnEliminarDecimals.Image = My.Resources.EliminarDecimals
        btnEliminarDecimals.Text = My.Resources.Strings.ToolBarVisorStandard_btnEliminarDecimals_ToolTip
        btnEliminarDecimals.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnEliminarDecimals_ToolTip

        Items.Add(btnEliminarDecimals)

        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        Items.Add(ToolStripSeparator4)
        '
        'btnArbre
        '
        btnArbre.Name = "btnArbre"
        btnArbre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnArbre.ImageTransparentColor = System.Drawing.Color.Magenta
        btnArbre.Size = New System.Drawing.Size(23, 22)
        btnArbre.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnArbre.Image = My.Resources.Arbre
        btnArbre.Text = My.Resources.Strings.ToolBarVisorStandard_btnArbreMostrar_Text
        btnArbre.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnArbreMostrar_ToolTip

        Items.Add(btnArbre)
        '
        'btnDividirHoritzontal
        '
        btnDividirHoritzontal.Name = "btnDividirHoritzontal"
        btnDividirHoritzontal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnDividirHoritzontal.ImageTransparentColor = System.Drawing.Color.Magenta
        btnDividirHoritzontal.Size = New System.Drawing.Size(23, 22)
        btnDividirHoritzontal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ' Created disabled. CanviarBotonsDividir enables both split buttons once at least one page
        ' viewer exists.
        btnDividirHoritzontal.Enabled = False
        btnDividirHoritzontal.Image = My.Resources.DividirHoritzontal
        btnDividirHoritzontal.Text = My.Resources.Strings.ToolBarVisorStandard_btnDividirHoritzontal_Text
        btnDividirHoritzontal.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDividirHoritzontal_ToolTip

        Items.Add(btnDividirHoritzontal)
        '
        'btnDividirVertical
        '
        btnDividirVertical.Name = "btnDividirVertical"
        btnDividirVertical.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnDividirVertical.ImageTransparentColor = System.Drawing.Color.Magenta
        btnDividirVertical.Size = New System.Drawing.Size(23, 22)
        btnDividirVertical.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnDividirVertical.Enabled = False
        btnDividirVertical.Image = My.Resources.DividirVertical
        btnDividirVertical.Text = My.Resources.Strings.ToolBarVisorStandard_btnDividirVertical_Text
        btnDividirVertical.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDividirVertical_ToolTip

        Items.Add(btnDividirVertical)

        '
        'ToolStripSeparator5
        '
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        Items.Add(ToolStripSeparator5)
        '
        'btnMarcarCampsBuits
        '
        btnMarcarCampsBuits.Name = "btnMarcarCampsBuits"
        btnMarcarCampsBuits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnMarcarCampsBuits.ImageTransparentColor = System.Drawing.Color.Magenta
        btnMarcarCampsBuits.Size = New System.Drawing.Size(23, 22)
        btnMarcarCampsBuits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnMarcarCampsBuits.Image = My.Resources.MarcarCampsBuits
        btnMarcarCampsBuits.Text = My.Resources.Strings.ToolBarVisorStandard_btnMarcarCampsBuits_Text
        btnMarcarCampsBuits.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnMarcarCampsBuits_ToolTip

        Items.Add(btnMarcarCampsBuits)
        '
        'btnMarcarValorsIncorrectes
        '
        btnMarcarValorsIncorrectes.Name = "btnMarcarValorsIncorrectes"
        btnMarcarValorsIncorrectes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnMarcarValorsIncorrectes.ImageTransparentColor = System.Drawing.Color.Magenta
        btnMarcarValorsIncorrectes.Size = New System.Drawing.Size(23, 22)
        btnMarcarValorsIncorrectes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnMarcarValorsIncorrectes.Image = My.Resources.MarcarValorsIncorrectes
        btnMarcarValorsIncorrectes.Text = My.Resources.Strings.ToolBarVisorStandard_btnMarcarValorsIncorrectes_Text
        btnMarcarValorsIncorrectes.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnMarcarValorsIncorrectes_ToolTip

        Items.Add(btnMarcarValorsIncorrectes)

        btnToolTips.Name = "btnToolTips"
        btnToolTips.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnToolTips.ImageTransparentColor = System.Drawing.Color.Magenta
        btnToolTips.Size = New System.Drawing.Size(23, 22)
        btnToolTips.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnToolTips.Image = My.Resources.Tooltips
        btnToolTips.Text = My.Resources.Strings.ToolBarVisorStandard_btnToolTips_Text
        btnToolTips.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btToolTips_ToolTip

        Items.Add(btnToolTips)

        btnAjudaEpigraf.Name = "btnAjudaEpigraf"
        btnAjudaEpigraf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        btnAjudaEpigraf.ImageTransparentColor = System.Drawing.Color.Magenta
        btnAjudaEpigraf.Size = New System.Drawing.Size(23, 22)
        btnAjudaEpigraf.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        btnAjudaEpigraf.Image = My.Resources.Ajuda
        btnAjudaEpigraf.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjudaEpigraf_Text
        btnAjudaEpigraf.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjudaEpigraf_ToolTip

        Items.Add(btnAjudaEpigraf)
    End Sub

    ''' <summary>
    ''' Walks every business item and restyles only those whose Tag is a ToolStripButton, so
    ''' separators and the decimals label keep their style. The style is written straight to the
    ''' button rather than through the item and NotifyChange, because toolbar_OnChange does not copy
    ''' DisplayStyle.
    ''' </summary>
    Private Sub AplicaVisibilitatTextesBotons()
        For Each item As ToolBarItem In _standardToolBar.Items
            If TypeOf item.Tag Is ToolStripButton Then
                Dim button As ToolStripButton = CType(item.Tag, ToolStripButton)
                ' With MostrarTextosToolbar off, the buttons show only their image; ToolTipText is
                ' untouched either way.
                If _aplicacio.Propietats.MostrarTextosToolbar Then
                    button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                Else
                    button.DisplayStyle = ToolStripItemDisplayStyle.Image
                End If
            End If
        Next
    End Sub

#Region "Handlers aplicació"
    ''' <summary>
    ''' Subscribes to the form's epigraph tree (selection, show, close) and to its page collection
    ''' (item shown), so the toolbar follows that form, and records the form in _formulariMostrat. A
    ''' Nothing form is ignored. Each call adds handlers again, so a form selected twice without a
    ''' deselection in between is subscribed twice.
    ''' </summary>
    Private Sub AfegeixHandlersFormulari(ByVal formulari As Formulari)
        If formulari IsNot Nothing Then
            AddHandler formulari.ArbreEpigrafs.OnSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
            AddHandler formulari.Pagines.OnItemShow, AddressOf Formularis_OnItemShow
            AddHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
            AddHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose
            _formulariMostrat = formulari
        End If
    End Sub

    ''' <summary>
    ''' Mirror of AfegeixHandlersFormulari. The four RemoveHandler lines must keep matching the
    ''' AddHandler lines there, or a deselected form keeps driving the toolbar.
    ''' </summary>
    Private Sub EliminaHandlersFormulari(ByVal formulari As Formulari)
        If formulari IsNot Nothing Then
            RemoveHandler formulari.ArbreEpigrafs.OnSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
            RemoveHandler formulari.Pagines.OnItemShow, AddressOf Formularis_OnItemShow
            RemoveHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
            RemoveHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose
        End If
    End Sub

    ''' <summary>
    ''' Subscribes to the application: form selection, page-viewer selection, viewer add and remove,
    ''' property changes and quit. Each has a matching RemoveHandler in EliminaHandlersAplicacio.
    ''' </summary>
    Private Sub AfegeixHandlersAplicacio()
        AddHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
        AddHandler _aplicacio.VisorsPagines.OnItemSelect, AddressOf VisorsPagines_OnItemSelect
        AddHandler _aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf VisorsPagines_OnItemCollectionAdd
        AddHandler _aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf VisorsPagines_OnItemCollectionRemove
        AddHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange
        AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
    End Sub

    Private Sub EliminaHandlersAplicacio()
        RemoveHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
        RemoveHandler _aplicacio.VisorsPagines.OnItemSelect, AddressOf VisorsPagines_OnItemSelect
        RemoveHandler _aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf VisorsPagines_OnItemCollectionAdd
        RemoveHandler _aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf VisorsPagines_OnItemCollectionRemove
        RemoveHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange
        RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
    End Sub

    ''' <summary>
    ''' Detaches from the last shown form first and then from the application, so the application
    ''' objects stop holding delegates to this toolbar after quit.
    ''' </summary>
    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        EliminaHandlersFormulari(_formulariMostrat)
        EliminaHandlersAplicacio()
    End Sub

    ''' <summary>
    ''' Fires for both selection and deselection; item.Selected tells which. Buttons are enabled
    ''' before the form handlers are attached, so this first refresh reads the application's active
    ''' form directly rather than waiting for form events. Items that are not a Formulari are
    ''' ignored.
    ''' </summary>
    Private Sub Formularis_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Formulari Then
            HabilitarBotonsToolbar(item.Selected)
            If item.Selected Then
                AfegeixHandlersFormulari(CType(item, Formulari))
            Else
                EliminaHandlersFormulari(CType(item, Formulari))
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' True enables the first groups and then lets each Canviar* method apply its own rule, so page
    ''' navigation, split, decimals and the toggles end up enabled only where their conditions hold.
    ''' False disables every item, separators and the label included, and leaves Visible as it was.
    ''' The True branch dereferences _aplicacio.ActiveFormulario and its tree. It is reached only
    ''' from Formularis_OnItemSelect with a selected form; Inicialitza passes False.
    ''' </summary>
    Private Sub HabilitarBotonsToolbar(ByVal habilitar As Boolean)
        If habilitar Then
            ' Print and preview are always available while a form is selected.
            Dim itemImprimir As ToolBarItem = _standardToolBar.Items(BOTO_IMPRIMIR)
            itemImprimir.Enabled = True
            itemImprimir.NotifyChange("Enabled")
            Dim itemVistaPrevia As ToolBarItem = _standardToolBar.Items(BOTO_VISTA_PREVIA)
            itemVistaPrevia.Enabled = True
            itemVistaPrevia.NotifyChange("Enabled")
            ' Separator 1 and cut/copy/paste are shown only for a modifiable application, so a
            ' read-only viewer keeps print, zoom and navigation.
            Dim itemSeparador1 As ToolBarItem = _standardToolBar.Items(SEPARADOR_1)
            itemSeparador1.Enabled = True
            itemSeparador1.Visible = _aplicacio.Modificable
            itemSeparador1.NotifyChange("Visible")
            Dim itemTallar As ToolBarItem = _standardToolBar.Items(BOTO_TALLAR)
            itemTallar.Enabled = True
            itemTallar.Visible = _aplicacio.Modificable
            itemTallar.NotifyChange("Visible")
            Dim itemCopiar As ToolBarItem = _standardToolBar.Items(BOTO_COPIAR)
            itemCopiar.Enabled = True
            itemCopiar.Visible = _aplicacio.Modificable
            itemCopiar.NotifyChange("Visible")
            Dim itemEnganxar As ToolBarItem = _standardToolBar.Items(BOTO_ENGANXAR)
            itemEnganxar.Enabled = True
            itemEnganxar.Visible = _aplicacio.Modificable
            itemEnganxar.NotifyChange("Visible")


            ' Zoom buttons need nothing beyond a selected form.
            Dim itemApropar As ToolBarItem = _standardToolBar.Items(BOTO_ZOOM_ACOSTAR)
            itemApropar.Enabled = True
            itemApropar.NotifyChange("Enabled")
            Dim itemAllunyar As ToolBarItem = _standardToolBar.Items(BOTO_ZOOM_ALLUNYAR)
            itemAllunyar.Enabled = True
            itemAllunyar.NotifyChange("Enabled")
            Dim itemAjustarAmplada As ToolBarItem = _standardToolBar.Items(BOTO_ZOOM_AMPLADA)
            itemAjustarAmplada.Enabled = True
            itemAjustarAmplada.NotifyChange("Enabled")
            Dim itemAjustarAlcada As ToolBarItem = _standardToolBar.Items(BOTO_ZOOM_ALCADA)
            itemAjustarAlcada.Enabled = True
            itemAjustarAlcada.NotifyChange("Enabled")

            ' From here each group follows its own rule. For example, the page buttons depend on
            ' where the active page sits, so this call can leave some of them disabled.
            CanviarBotonsPagines(_aplicacio.ActivePagina)

            CanviarBotonsDividir()
            CanviarBotonsArbreEpigrafs(_aplicacio.ActiveFormulario.ArbreEpigrafs)
            CanviarBotoMarcarCampsBuits()
            CanviarBotoMarcarValorsIncorrectes()
            CanviarBotoToolTips()
            CanviarBotonsNumDecimals()
            CanviarBotoEliminarDecimals()

            CanviarBotoCalculadora()
            ' If the form has no selected node, this call changes nothing, and the help button
            ' keeps its earlier state, which after a deselection or at start is disabled.
            CanviarBotoAjudaEpigraf(_aplicacio.ActiveFormulario.ActiveNodeArbreNavegacio)
        Else
            For Each item As ToolBarItem In _standardToolBar.Items
                item.Enabled = False
                item.NotifyChange("Enabled")
            Next
        End If
    End Sub

#Region "Handlers de l'arbre d'epígrafs"
    ''' <summary>
    ''' Attached to the shown form's epigraph tree. Only a change in a navigation-node collection
    ''' whose item is a node updates the help button; other selection changes are ignored.
    ''' </summary>
    Private Sub Formularis_OnItemCollectionSelectionChanged(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is NodeArbreNavegacioCollection AndAlso TypeOf e.Item Is NodeArbreNavegacio Then
            CanviarBotoAjudaEpigraf(CType(e.Item, NodeArbreNavegacio))
        End If
    End Sub

    ''' <summary>
    ''' Attached to the shown form's page collection. Showing a page recomputes the navigation
    ''' buttons for it; showing a field recomputes the calculator button, which depends on the
    ''' active field's type.
    ''' </summary>
    Private Sub Formularis_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Pagina Then
            Dim p As Pagina = CType(item, Pagina)
            CanviarBotonsPagines(p)
        ElseIf TypeOf item Is Camp Then
            CanviarBotoCalculadora()
        End If
    End Sub

    ''' <summary>
    ''' Show and close both just re-read arbre.Visible, so the tree button's pressed state follows
    ''' the tree whichever event moved it.
    ''' </summary>
    Private Sub ArbreEpigrafs_OnShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is ArbreEpigrafs Then
            CanviarBotonsArbreEpigrafs(CType(item, ArbreEpigrafs))
        End If
    End Sub

    Private Sub ArbreEpigrafs_OnClose(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is ArbreEpigrafs Then
            CanviarBotonsArbreEpigrafs(CType(item, ArbreEpigrafs))
        End If
    End Sub
#End Region


    ''' <summary>
    ''' The tree button is always enabled here and is drawn pressed (Checked, through Selected and
    ''' toolbar_OnChange) while the tree is visible. arbre must not be Nothing.
    ''' </summary>
    Private Sub CanviarBotonsArbreEpigrafs(ByVal arbre As ArbreEpigrafs)
        Dim I As ToolBarItem = _standardToolBar.Items(BOTO_ARBRE)
        I.Enabled = True
        I.Selected = arbre.Visible
        I.NotifyChange("Selected")
    End Sub

    ''' <summary>
    ''' The three decimals items share one visibility rule: MostrarIncDecDecimals on and a
    ''' modifiable application. Enabling keeps NumDecimalsVisu within 0 to
    ''' AccionsVisor.NUM_MAX_DECIMALS_VISU: at 0 the decrement button is disabled, and at the
    ''' maximum the increment button is. For example, with 2 decimals both are enabled and the label
    ''' reads "2d".
    ''' </summary>
    Private Sub CanviarBotonsNumDecimals()
        Dim decrementDecimals As ToolBarItem = _standardToolBar.Items(BOTO_DECNUMDECIMALS)
        decrementDecimals.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        decrementDecimals.NotifyChange("Visible")
        decrementDecimals.Enabled = _aplicacio.Propietats.NumDecimalsVisu > 0
        decrementDecimals.NotifyChange("Enabled")

        Dim incrementDecimals As ToolBarItem = _standardToolBar.Items(BOTO_INCNUMDECIMALS)
        incrementDecimals.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        incrementDecimals.NotifyChange("Visible")
        incrementDecimals.Enabled = _aplicacio.Propietats.NumDecimalsVisu < AccionsVisor.NUM_MAX_DECIMALS_VISU
        incrementDecimals.NotifyChange("Enabled")

        Dim lblDecimal As ToolBarItem = _standardToolBar.Items(LABEL_NUMDECIMALS)
        lblDecimal.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        lblDecimal.Enabled = True
        lblDecimal.NotifyChange("Visible")
        ' The count is written directly to the ToolStripLabel because toolbar_OnChange copies only
        ' Enabled and Visible for labels. While the label is hidden, its old text is kept.
        If lblDecimal.Visible Then
            lblNumDecimals.Text = String.Format("{0}d", _aplicacio.Propietats.NumDecimalsVisu)
        End If

    End Sub

    ''' <summary>
    ''' Visible needs MostrarCalculadora and a modifiable application. Enabled needs an active field
    ''' of Decimal or Integer type, so the button greys out when no field is active or the field
    ''' holds another type.
    ''' </summary>
    Private Sub CanviarBotoCalculadora()
        Dim I As ToolBarItem = _standardToolBar.Items(BOTO_CALCULADORA)
        I.Visible = _aplicacio.Propietats.MostrarCalculadora AndAlso _aplicacio.Modificable
        I.NotifyChange("Visible")
        I.Enabled = (_aplicacio.ActiveCamp IsNot Nothing AndAlso _
                     (_aplicacio.ActiveCamp.TipusCamp = Camp.eTipusCamp.Decimal OrElse _
                      _aplicacio.ActiveCamp.TipusCamp = Camp.eTipusCamp.Integer))

        I.NotifyChange("Enabled")
    End Sub

    ''' <summary>
    ''' These items are found by Tag rather than by key. With no page viewers, both are disabled and
    ''' keep their last pressed state. With viewers, both are enabled and at most one is pressed,
    ''' which needs more than one viewer and the matching OrientacioSplit. For example, 2 viewers
    ''' with Vertical press only the vertical button, and 1 viewer presses neither.
    ''' </summary>
    Private Sub CanviarBotonsDividir()
        Dim itemH As ToolBarItem = _standardToolBar.Items.FindByTag(btnDividirHoritzontal)
        Dim itemV As ToolBarItem = _standardToolBar.Items.FindByTag(btnDividirVertical)

        If _aplicacio.VisorsPagines.Count = 0 Then
            itemH.Enabled = False
            itemV.Enabled = False
        Else
            itemH.Enabled = True
            itemV.Enabled = True
            itemH.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Aplicacion.eOrientacioSplit.Horizontal
            itemV.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Aplicacion.eOrientacioSplit.Vertical
        End If
        ' Selected changes reach the strip through these notifications too, since toolbar_OnChange
        ' copies Enabled, Visible and Selected together whatever name is passed.
        itemH.NotifyChange("Enabled")
        itemV.NotifyChange("Enabled")
    End Sub

    ''' <summary>
    ''' In a modifiable application the button is shown, enabled and pressed according to
    ''' MostrarTooltips. Otherwise it is only hidden, with Enabled and Selected left as they were.
    ''' The next three methods follow the same pattern.
    ''' </summary>
    Private Sub CanviarBotoToolTips()
        Dim be As ToolBarItem = _standardToolBar.Items.FindByTag(btnToolTips)
        If _aplicacio.Modificable Then
            be.Visible = True
            be.Enabled = True
            be.Selected = _aplicacio.Propietats.MostrarTooltips
            be.NotifyChange("Selected")
        Else
            be.Visible = False
            be.NotifyChange("Visible")

        End If
    End Sub

    ''' <summary>
    ''' Pressed state mirrors the MarcarCampsBuits property.
    ''' </summary>
    Private Sub CanviarBotoMarcarCampsBuits()
        Dim be As ToolBarItem = _standardToolBar.Items.FindByTag(btnMarcarCampsBuits)
        If _aplicacio.Modificable Then
            be.Visible = True
            be.Enabled = True
            be.Selected = _aplicacio.Propietats.MarcarCampsBuits
            be.NotifyChange("Selected")
        Else
            be.Visible = False
            be.NotifyChange("Visible")
        End If
    End Sub

    ''' <summary>
    ''' Pressed state mirrors the MarcarValorsIncorrectes property.
    ''' </summary>
    Private Sub CanviarBotoMarcarValorsIncorrectes()
        Dim be As ToolBarItem = _standardToolBar.Items.FindByTag(btnMarcarValorsIncorrectes)
        If _aplicacio.Modificable Then
            be.Visible = True
            be.Enabled = True
            be.Selected = _aplicacio.Propietats.MarcarValorsIncorrectes
            be.NotifyChange("Selected")
        Else
            be.Visible = False
            be.NotifyChange("Visible")
        End If
    End Sub


    ''' <summary>
    ''' Unlike the other toggles, visibility also depends on MostrarEliminarDecimalsNoSignificatius,
    ''' so in a modifiable application the button can be enabled yet hidden.
    ''' </summary>
    Private Sub CanviarBotoEliminarDecimals()
        Dim be As ToolBarItem = _standardToolBar.Items(BOTO_ELIMINADECIMALS)
        If _aplicacio.Modificable Then
            be.Visible = _aplicacio.Propietats.MostrarEliminarDecimalsNoSignificatius
            be.Enabled = True
            be.Selected = _aplicacio.Propietats.EliminarDecimalsNosignificatius
            be.NotifyChange("Selected")
        Else
            be.Visible = False
            be.NotifyChange("Visible")
        End If
    End Sub


    ''' <summary>
    ''' Only a selected node updates the button, which is enabled when the node's Ajuda text is
    ''' non-empty. A Nothing or unselected node leaves the button as it was until a selected node
    ''' arrives. n.Ajuda must not be Nothing.
    ''' </summary>
    Private Sub CanviarBotoAjudaEpigraf(ByVal n As NodeArbreNavegacio)
        If n IsNot Nothing AndAlso n.Selected Then
            Dim De As ToolBarItem = _standardToolBar.Items.FindByTag(btnAjudaEpigraf)
            De.Enabled = n.Ajuda.Length > 0
            De.NotifyChange("Enabled")
        End If
    End Sub

    ''' <summary>
    ''' Refreshes navigation for the page shown by the newly selected viewer. Deselection events and
    ''' viewers without a page are ignored.
    ''' </summary>
    Private Sub VisorsPagines_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is VisorPagina Then
            Dim vp As VisorPagina = CType(item, VisorPagina)
            If vp.Selected AndAlso (vp.Pagina IsNot Nothing) Then
                CanviarBotonsPagines(vp.Pagina)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When a viewer in a page-viewer collection becomes selected, refreshes navigation from the
    ''' active form's active page rather than from the viewer itself.
    ''' </summary>
    Private Sub VisorsPagines_OnSelectionChanged(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is VisorPaginaCollection AndAlso TypeOf e.Item Is VisorPagina Then
            If CType(e.Item, VisorPagina).Selected AndAlso _aplicacio.ActiveFormulario IsNot Nothing Then
                CanviarBotonsPagines(_aplicacio.ActiveFormulario.ActivePagina)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adding or removing a viewer changes VisorsPagines.Count, on which the split buttons' enabled
    ''' and pressed states depend.
    ''' </summary>
    Private Sub VisorsPagines_OnItemCollectionAdd(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is VisorPaginaCollection Then
            CanviarBotonsDividir()
        End If
    End Sub

    Private Sub VisorsPagines_OnItemCollectionRemove(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is VisorPaginaCollection Then
            CanviarBotonsDividir()
        End If
    End Sub

    ''' <summary>
    ''' Any change reported by Propietats refreshes the property-driven parts of the toolbar;
    ''' changes on other items are ignored.
    ''' </summary>
    Private Sub Propietats_OnChange(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Propietats Then
            ActualitzaToolBar()
        End If
    End Sub

    ''' <summary>
    ''' Re-applies only what depends on properties: text visibility, split, the three toggles,
    ''' remove-decimals and decimals. It does not check whether a form is selected, so these items
    ''' take their state from the properties alone. Page navigation, the tree, the calculator and
    ''' help are not touched.
    ''' </summary>
    Private Sub ActualitzaToolBar()
        AplicaVisibilitatTextesBotons()
        CanviarBotonsDividir()
        CanviarBotoToolTips()
        CanviarBotoMarcarCampsBuits()
        CanviarBotoMarcarValorsIncorrectes()
        CanviarBotoEliminarDecimals()
        CanviarBotonsNumDecimals()
    End Sub

#Region "Accions boto de la toolbar"
    ''' <summary>
    ''' Creates the "Standard" toolbar in the application and one ToolBarItem per strip item, with
    ''' the strip item as Tag; FindByTag and toolbar_OnChange rely on that link. Each button gets
    ''' two handlers: its ToolStrip Click goes to ToolbarButtonActivate, and the item's OnClick goes
    ''' to its action method. Separators and the label get items but no click handlers. The
    ''' toolbar-level OnChange and OnClick are attached last.
    ''' </summary>
    Private Sub ConstrueixToolBarNegoci()
        Dim be As ToolBarItem

        _standardToolBar = _aplicacio.ToolBars.Create("Standard")
        _aplicacio.ToolBars.Add(_standardToolBar)

        be = _standardToolBar.Items.Create(BOTO_IMPRIMIR, String.Empty, btnImprimir)
        _standardToolBar.Items.Add(be)
        AddHandler btnImprimir.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemImprimir_OnClick

        be = _standardToolBar.Items.Create(BOTO_VISTA_PREVIA, String.Empty, btnImprimirVistaPrevia)
        _standardToolBar.Items.Add(be)
        AddHandler btnImprimirVistaPrevia.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemImprimirVistaPrevia_OnClick

        ' SEPARADOR_4 wraps ToolStripSeparator4, which sits before the tree button on screen even
        ' though it is created here right after the print items.
        be = _standardToolBar.Items.Create(SEPARADOR_4, String.Empty, ToolStripSeparator4)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_TALLAR, String.Empty, btnTallar)
        _standardToolBar.Items.Add(be)
        AddHandler btnTallar.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemtallar_OnClick

        be = _standardToolBar.Items.Create(BOTO_COPIAR, String.Empty, btnCopiar)
        _standardToolBar.Items.Add(be)
        AddHandler btnCopiar.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemCopiar_OnClick

        be = _standardToolBar.Items.Create(BOTO_ENGANXAR, String.Empty, btnEnganxar)
        _standardToolBar.Items.Add(be)
        AddHandler btnEnganxar.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemEnganxar_OnClick

        be = _standardToolBar.Items.Create(SEPARADOR_5, String.Empty, ToolStripSeparator5)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_ZOOM_ACOSTAR, String.Empty, btnApropar)
        _standardToolBar.Items.Add(be)
        AddHandler btnApropar.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemApropar_OnClick

        be = _standardToolBar.Items.Create(BOTO_ZOOM_ALLUNYAR, String.Empty, btnAllunyar)
        _standardToolBar.Items.Add(be)
        AddHandler btnAllunyar.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemAllunyar_OnClick

        be = _standardToolBar.Items.Create(BOTO_ZOOM_AMPLADA, String.Empty, btnAjustarAmplada)
        _standardToolBar.Items.Add(be)
        AddHandler btnAjustarAmplada.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemAjustarAmplada_OnClick

        be = _standardToolBar.Items.Create(BOTO_ZOOM_ALCADA, String.Empty, btnAjustarAlcada)
        _standardToolBar.Items.Add(be)
        AddHandler btnAjustarAlcada.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemAjustarAlcada_OnClick


        ' SEPARADOR_1 wraps ToolStripSeparator1, which sits between print and cut on screen;
        ' HabilitarBotonsToolbar hides it in a read-only application.
        be = _standardToolBar.Items.Create(SEPARADOR_1, String.Empty, ToolStripSeparator1)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_PAG_PRIMERA, String.Empty, btnPagPrimera)
        _standardToolBar.Items.Add(be)
        AddHandler btnPagPrimera.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemPagPrimera_OnClick

        be = _standardToolBar.Items.Create(BOTO_PAG_ANTERIOR, String.Empty, btnPagAnterior)
        _standardToolBar.Items.Add(be)
        AddHandler btnPagAnterior.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemPagAnterior_OnClick

        be = _standardToolBar.Items.Create(BOTO_PAG_SEGUENT, String.Empty, btnPagSeguent)
        _standardToolBar.Items.Add(be)
        AddHandler btnPagSeguent.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemPagSeguent_OnClick

        be = _standardToolBar.Items.Create(BOTO_PAG_ULTIMA, String.Empty, btnPagUltima)
        _standardToolBar.Items.Add(be)
        AddHandler btnPagUltima.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemPagUltima_OnClick

        be = _standardToolBar.Items.Create(BOTO_DECNUMDECIMALS, String.Empty, btnDecNumDecimals)
        _standardToolBar.Items.Add(be)
        AddHandler btnDecNumDecimals.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemDecNumDecimals_OnClick

        ' The label gets an item so that its visibility and enabling can be driven like the
        ' buttons, but it has no click handler.
        be = _standardToolBar.Items.Create(LABEL_NUMDECIMALS, String.Empty, lblNumDecimals)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_INCNUMDECIMALS, String.Empty, btnIncNumDecimals)
        _standardToolBar.Items.Add(be)
        AddHandler btnIncNumDecimals.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemIncNumDecimals_OnClick

        be = _standardToolBar.Items.Create(BOTO_ELIMINADECIMALS, String.Empty, btnEliminarDecimals)
        _standardToolBar.Items.Add(be)
        AddHandler btnEliminarDecimals.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemEliminarDecimals_OnClick

        be = _standardToolBar.Items.Create(BOTO_CALCULADORA, String.Empty, btnCaluladora)
        _standardToolBar.Items.Add(be)
        AddHandler btnCaluladora.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemCalculadora_OnClick


        be = _standardToolBar.Items.Create(SEPARADOR_2, String.Empty, ToolStripSeparator2)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_ARBRE, String.Empty, btnArbre)
        _standardToolBar.Items.Add(be)
        AddHandler btnArbre.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemArbre_OnClick

        be = _standardToolBar.Items.Create(BOTO_DIVIDIR_HORITZONTAL, String.Empty, btnDividirHoritzontal)
        _standardToolBar.Items.Add(be)
        AddHandler btnDividirHoritzontal.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemDividirHoritzontal_OnClick

        be = _standardToolBar.Items.Create(BOTO_DIVIDIR_VERTICAL, String.Empty, btnDividirVertical)
        _standardToolBar.Items.Add(be)
        AddHandler btnDividirVertical.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemDividirVertical_OnClick


        be = _standardToolBar.Items.Create(SEPARADOR_3, String.Empty, ToolStripSeparator3)
        _standardToolBar.Items.Add(be)

        be = _standardToolBar.Items.Create(BOTO_MARCARCAMPSBUITS, String.Empty, btnMarcarCampsBuits)
        _standardToolBar.Items.Add(be)
        AddHandler btnMarcarCampsBuits.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemMarcarCampsBuits_OnClick

        be = _standardToolBar.Items.Create(BOTO_MARCARVALORSINCORRECTES, String.Empty, btnMarcarValorsIncorrectes)
        _standardToolBar.Items.Add(be)
        AddHandler btnMarcarValorsIncorrectes.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemMarcarValorsIncorrectes_OnClick

        be = _standardToolBar.Items.Create(BOTO_TOOLTIPS, String.Empty, btnToolTips)
        _standardToolBar.Items.Add(be)
        AddHandler btnToolTips.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemToolTips_OnClick

        be = _standardToolBar.Items.Create(BOTO_AJUDA_EPIGRAF, String.Empty, btnAjudaEpigraf)
        _standardToolBar.Items.Add(be)
        AddHandler btnAjudaEpigraf.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemAjudaEpigraf_OnClick

        ' OnChange pushes item state back to the strip; OnClick handles clicks that did not start
        ' from the item's own strip button.
        AddHandler _standardToolBar.OnChange, AddressOf toolbar_OnChange
        AddHandler _standardToolBar.OnClick, AddressOf toolbar_OnClick
    End Sub

    ''' <summary>
    ''' Each item handler forwards to one AccionsVisor call and ignores the item argument. Print and
    ''' preview pass the click source on, while the help handler passes this toolbar instead.
    ''' </summary>
    Private Sub itemImprimirVistaPrevia_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.VistaPrevia(source)
    End Sub

    Private Sub itemImprimir_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.ImprimirAmbDialeg(source)
    End Sub

    ''' <summary>
    ''' Cut, copy and paste take no source; their buttons are visible only in a modifiable
    ''' application.
    ''' </summary>
    Private Sub itemtallar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Tallar()
    End Sub

    Private Sub itemCopiar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Copiar()
    End Sub

    Private Sub itemEnganxar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Enganxar()
    End Sub

    ''' <summary>
    ''' Zoom actions take no arguments; the buttons are enabled whenever a form is selected.
    ''' </summary>
    Private Sub itemApropar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.FerZoomAmpliar()
    End Sub

    Private Sub itemAllunyar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.FerZoomReduir()
    End Sub

    Private Sub itemAjustarAmplada_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.FerZoomAmplada()
    End Sub

    Private Sub itemAjustarAlcada_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.FerZoomAlcada()
    End Sub

    ''' <summary>
    ''' CanviarBotonsPagines decides which navigation buttons are enabled from the current page's
    ''' position; the action itself chooses the target page.
    ''' </summary>
    Private Sub itemPagPrimera_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.PrimeraPagina()
    End Sub

    Private Sub itemPagAnterior_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.AnteriorPagina()
    End Sub

    Private Sub itemPagSeguent_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.SeguentPagina()
    End Sub

    Private Sub itemPagUltima_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.UltimaPagina()
    End Sub

    ''' <summary>
    ''' If this changes NumDecimalsVisu through the application properties, Propietats_OnChange then
    ''' updates the label and the two limits.
    ''' </summary>
    Private Sub itemDecNumDecimals_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.DecrementarNumDecimals()
    End Sub

    Private Sub itemIncNumDecimals_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.IncrementarNumDecimals()
    End Sub

    Private Sub itemCalculadora_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.MostrarCalculadora()
    End Sub

    ''' <summary>
    ''' The tree button's pressed state is not toggled here; it follows the tree's OnShow and
    ''' OnClose events.
    ''' </summary>
    Private Sub itemArbre_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarVisibilitatArbreEpigrafs()
    End Sub

    Private Sub itemDividirHoritzontal_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarDividirHoritzontal()
    End Sub

    Private Sub itemDividirVertical_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarDividirVertical()
    End Sub

    ''' <summary>
    ''' The pressed state is not set here. ActualitzaToolBar re-reads it from the properties when
    ''' Propietats reports a change.
    ''' </summary>
    Private Sub itemMarcarCampsBuits_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarMarcarCampsBuits()
    End Sub

    Private Sub itemMarcarValorsIncorrectes_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarMarcarValorsIncorrectes()
    End Sub

    Private Sub itemEliminarDecimals_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarEliminarDecimalsNosignificatius()
    End Sub

    Private Sub itemToolTips_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarMostrarTooltips()
    End Sub

    ''' <summary>
    ''' Passes this toolbar rather than the click source.
    ''' </summary>
    Private Sub itemAjudaEpigraf_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.MostraAjudaNodeArbreNavegacio(Me)
    End Sub

    ''' <summary>
    ''' Copies the business item's state onto its strip item whatever property name was notified:
    ''' Enabled, Visible and, for buttons, Selected as Checked. Separators and labels have no
    ''' Checked state. Items whose Tag is none of these three types are ignored.
    ''' </summary>
    Private Sub toolbar_OnChange(ByVal item As ItemBase, ByVal s As StringArgs)
        If TypeOf item Is ToolBarItem Then
            Dim tbi As ToolBarItem = CType(item, ToolBarItem)
            If TypeOf (tbi.Tag) Is ToolStripButton Then
                Dim m As ToolStripButton = CType(tbi.Tag, ToolStripButton)
                m.Enabled = tbi.Enabled
                m.Visible = tbi.Visible
                m.Checked = tbi.Selected
            ElseIf TypeOf (tbi.Tag) Is ToolStripSeparator Then
                Dim m As ToolStripSeparator = CType(tbi.Tag, ToolStripSeparator)
                m.Enabled = tbi.Enabled
                m.Visible = tbi.Visible
            ElseIf TypeOf (tbi.Tag) Is ToolStripLabel Then
                Dim m As ToolStripLabel = CType(tbi.Tag, ToolStripLabel)
                m.Enabled = tbi.Enabled
                m.Visible = tbi.Visible
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handler of the toolbar-level OnClick. When the source is the item's own button, the click
    ''' came through ProcessButtonClick and nothing more is done. Otherwise it is sent again through
    ''' ProcessButtonClick with the button as source, so a second arrival here passes this check
    ''' instead of looping.
    ''' </summary>
    Private Sub toolbar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        If Not (item.Tag Is source) Then
            Dim m As ToolStripButton = TryCast(item.Tag, ToolStripButton)
            ProcessButtonClick(m)
        End If
    End Sub

    ''' <summary>
    ''' Attached only to ToolStripButton Click events in ConstrueixToolBarNegoci, so the cast holds.
    ''' </summary>
    Private Sub ToolbarButtonActivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ProcessButtonClick(CType(sender, ToolStripButton))
    End Sub

    ''' <summary>
    ''' Finds the business item wrapping this button and raises its Click with the button as source;
    ''' this is the single path from the strip into the item handlers. The button must have been
    ''' wrapped in ConstrueixToolBarNegoci for the lookup to find an item.
    ''' </summary>
    Private Sub ProcessButtonClick(ByVal button As ToolStripButton)
        _standardToolBar.Items.FindByTag(button).Click(button)
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing without a page or an active form. The page's index in the active form's Pagines
    ''' decides the four buttons: at the last index, next and last are disabled, and at index 0,
    ''' previous and first are. For example, with 5 pages, index 4 enables only first and previous,
    ''' and index 2 enables all four. A single page (index 0 equals Count - 1) disables all four.
    ''' </summary>
    Private Sub CanviarBotonsPagines(ByVal paginaVisible As Pagina)
        If paginaVisible Is Nothing OrElse _aplicacio.ActiveFormulario Is Nothing Then Return

        Dim I As Integer = _aplicacio.ActiveFormulario.Pagines.IndexOf(paginaVisible)

        If I = _aplicacio.ActiveFormulario.Pagines.Count - 1 Then
            _standardToolBar.Items.FindByTag(btnPagSeguent).Enabled = False
            _standardToolBar.Items.FindByTag(btnPagUltima).Enabled = False
        Else
            _standardToolBar.Items.FindByTag(btnPagSeguent).Enabled = True
            _standardToolBar.Items.FindByTag(btnPagUltima).Enabled = True
        End If

        If I = 0 Then
            _standardToolBar.Items.FindByTag(btnPagAnterior).Enabled = False
            _standardToolBar.Items.FindByTag(btnPagPrimera).Enabled = False
        Else
            _standardToolBar.Items.FindByTag(btnPagAnterior).Enabled = True
            _standardToolBar.Items.FindByTag(btnPagPrimera).Enabled = True
        End If

        ' Enabled is set above without notifying; these four calls push it to the strip, and an
        ' empty name is enough because toolbar_OnChange ignores it.
        _standardToolBar.Items.FindByTag(btnPagSeguent).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagUltima).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagAnterior).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagPrimera).NotifyChange("")

    End Sub
End Class
