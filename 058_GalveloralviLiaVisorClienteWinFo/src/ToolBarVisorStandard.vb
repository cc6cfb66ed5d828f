Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base


''' <summary>
''' Windows Forms strip whose controls are each mirrored by a ToolBarItem of the application's
''' "Standard" toolbar, with the control in the item's Tag. State is changed on the item and copied
''' to the control by toolbar_OnChange. Clicks go from the control to the item, and from the item's
''' OnClick to AccionsVisor.
''' </summary>
Public Class ToolBarVisorStandard
    Inherits System.Windows.Forms.ToolStrip

    Private _aplicacio As Aplicacion
    Private _accionsVisor As AccionsVisor
    ''' <summary>
    ''' Nothing until Inicialitza builds it.
    ''' </summary>
    Private _standardToolBar As Base.ToolBar = Nothing

#Region "Constants"
    ''' <summary>
    ''' These strings are the keys of the ToolBarItems, not captions; the text shown comes from the
    ''' resource strings. They must stay unique and spelled as they are, since Create and the
    ''' lookups share them.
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


    Private Const SEPARADOR_1 As String = "Separador1"
    Private Const SEPARADOR_2 As String = "Separador2"
    Private Const SEPARADOR_3 As String = "Separador3"
    Private Const SEPARADOR_4 As String = "Separador4"
    Private Const SEPARADOR_5 As String = "Separador5"
#End Region

    ''' <summary>
    ''' Last form whose handlers were attached. It is not cleared on deselection, and only
    ''' Aplicacion_OnQuit reads it.
    ''' </summary>
    Private _formulariMostrat As Formulari = Nothing

    ''' <summary>
    ''' Only the controls are built here. Business objects and handlers need Inicialitza, and no
    ''' state can be set before it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InicialitzaToolBar()
    End Sub

    ''' <summary>
    ''' Order matters: ConstrueixToolBarNegoci must run first. The later steps and the handlers
    ''' added by AfegeixHandlersAplicacio read _standardToolBar, which is Nothing until then. The
    ''' toolbar then starts fully disabled until a form is selected.
    ''' </summary>
    Public Sub Inicialitza(ByVal app As Aplicacion)
        _aplicacio = app
        _accionsVisor = New AccionsVisor(_aplicacio)
        ConstrueixToolBarNegoci()

        AfegeixHandlersAplicacio()
        HabilitarBotonsToolbar(False)
        AplicaVisibilitatTextesBotons()
    End Sub

    ''' <summary>
    ''' Builds the controls and adds them in display order, with captions and tooltips from
    ''' resources. The business side is attached later by ConstrueixToolBarNegoci.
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
        Dim b As ToolStripButton = btnImprimir
        b.Name = "btnImprimir"
        b.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        ' Magenta pixels in the button images are drawn transparent.
        b.ImageTransparentColor = System.Drawing.Color.Magenta
        b.Size = New System.Drawing.Size(23, 22)
        b.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b.Image = My.Resources.Imprimir
        b.Text = My.Resources.Strings.ToolBarVisorStandard_btnImprimir_Text
        b.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnImprimir_ToolTip

        Items.Add(btnImprimir)
        '
        'btnImprimirVistaPrevia
        '
        Dim b2 As ToolStripButton = btnImprimirVistaPrevia
        b2.Name = "btnImprimirVistaPrevia"
        b2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b2.ImageTransparentColor = System.Drawing.Color.Magenta
        b2.Size = New System.Drawing.Size(23, 22)
        b2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b2.Image = My.Resources.ImprimirVistaPrevia
        b2.Text = My.Resources.Strings.ToolBarVisorStandard_btnImprimirVistaPrevia_Text
        b2.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnImprimirVistaPrevia_TolTip
        Items.Add(btnImprimirVistaPrevia)
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Items.Add(ToolStripSeparator1)

        '
        'btnTallar
        '
        Dim b3 As ToolStripButton = btnTallar
        b3.Name = "btnTallar"
        b3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b3.ImageTransparentColor = System.Drawing.Color.Magenta
        b3.Size = New System.Drawing.Size(23, 22)
        b3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b3.Image = My.Resources.Tallar
        b3.Text = My.Resources.Strings.ToolBarVisorStandard_btnTallar_Text
        b3.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnTallar_ToolTip

        Items.Add(btnTallar)
        '
        'btnCopiar
        '
        Dim b4 As ToolStripButton = btnCopiar
        b4.Name = "btnCopiar"
        b4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b4.ImageTransparentColor = System.Drawing.Color.Magenta
        b4.Size = New System.Drawing.Size(23, 22)
        b4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b4.Image = My.Resources.Copiar
        b4.Text = My.Resources.Strings.ToolBarVisorStandard_btnCopiar_Text
        b4.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnCopiar_ToolTip

        Items.Add(btnCopiar)
        '
        'btnEnganxar
        '
        Dim b5 As ToolStripButton = btnEnganxar
        b5.Name = "btnEnganxar"
        b5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b5.ImageTransparentColor = System.Drawing.Color.Magenta
        b5.Size = New System.Drawing.Size(23, 22)
        b5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b5.Image = My.Resources.Enganxar
        b5.Text = My.Resources.Strings.ToolBarVisorStandard_btnEnganxar_Text
        b5.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnEnganxar_ToolTip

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
        Dim b7 As ToolStripButton = btnApropar
        b7.Name = "btnApropar"
        b7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b7.ImageTransparentColor = System.Drawing.Color.Magenta
        b7.Size = New System.Drawing.Size(23, 22)
        b7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b7.Image = My.Resources.Apropar
        b7.Text = My.Resources.Strings.ToolBarVisorStandard_btnApropar_Text
        b7.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnApropar_ToolTip

        Items.Add(btnApropar)
        '
        'btnAllunyar
        '
        Dim b8 As ToolStripButton = btnAllunyar
        b8.Name = "btnAllunyar"
        b8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b8.ImageTransparentColor = System.Drawing.Color.Magenta
        b8.Size = New System.Drawing.Size(23, 22)
        b8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b8.Image = My.Resources.Allunyar
        b8.Text = My.Resources.Strings.ToolBarVisorStandard_btnAllunyar_Text
        b8.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAllunyar_ToolTip

        Items.Add(btnAllunyar)
        '
        'btnAjustarAmplada
        '
        Dim b9 As ToolStripButton = btnAjustarAmplada
        b9.Name = "btnAjustarAmplada"
        b9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b9.ImageTransparentColor = System.Drawing.Color.Magenta
        b9.Size = New System.Drawing.Size(23, 22)
        b9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b9.Image = My.Resources.AjustarAmplada
        b9.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAmplada_Text
        b9.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAmplada_ToolTip

        Items.Add(btnAjustarAmplada)
        '
        'btnAjustarAlcada
        '
        Dim b10 As ToolStripButton = btnAjustarAlcada
        b10.Name = "btnAjustarAlcada"
        b10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b10.ImageTransparentColor = System.Drawing.Color.Magenta
        b10.Size = New System.Drawing.Size(23, 22)
        b10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b10.Image = My.Resources.AjustarAlcada
        b10.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAlcada_Text
        b10.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjustarAlcada_ToolTip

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
        Dim b11 As ToolStripButton = btnPagPrimera
        b11.Name = "btnPagPrimera"
        b11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b11.ImageTransparentColor = System.Drawing.Color.Magenta
        b11.Size = New System.Drawing.Size(23, 22)
        b11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b11.Image = My.Resources.PagPrimera
        b11.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagPrimera_Text
        b11.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagPrimera_ToolTip

        Items.Add(btnPagPrimera)
        '
        'btnPagAnterior
        '
        Dim b12 As ToolStripButton = btnPagAnterior
        b12.Name = "btnPagAnterior"
        b12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b12.ImageTransparentColor = System.Drawing.Color.Magenta
        b12.Size = New System.Drawing.Size(23, 22)
        b12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b12.Image = My.Resources.PagAnterior
        b12.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagAnterior_Text
        b12.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagAnterior_ToolTip

        Items.Add(btnPagAnterior)
        '
        'btnPagSeguent
        '
        Dim b13 As ToolStripButton = btnPagSeguent
        b13.Name = "btnPagSeguent"
        b13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b13.ImageTransparentColor = System.Drawing.Color.Magenta
        b13.Size = New System.Drawing.Size(23, 22)
        b13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b13.Image = My.Resources.PagSeguent
        b13.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagSeguent_Text
        b13.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagSeguent_ToolTip

        Items.Add(btnPagSeguent)
        '
        'btnPagUltima
        '
        Dim b14 As ToolStripButton = btnPagUltima
        b14.Name = "btnPagUltima"
        b14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b14.ImageTransparentColor = System.Drawing.Color.Magenta
        b14.Size = New System.Drawing.Size(23, 22)
        b14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b14.Image = My.Resources.PagUltima
        b14.Text = My.Resources.Strings.ToolBarVisorStandard_btnPagUltima_Text
        b14.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnPagUltima_ToolTip

        Items.Add(btnPagUltima)

        Dim p1 As ToolStripButton = btnCaluladora
        p1.Name = "btnCalculadora"
        p1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        p1.ImageTransparentColor = System.Drawing.Color.Magenta
        p1.Size = New System.Drawing.Size(23, 22)
        p1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        p1.Image = My.Resources.Calculadora
        p1.Text = My.Resources.Strings.ToolBarVisorStandard_btnCalculadora_Text
        p1.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnCalculadora_ToolTip
        ' The calculator starts hidden. CanviarBotoCalculadora decides its visibility once a form
        ' is selected.
        p1.Visible = False
        Items.Add(btnCaluladora)

        Dim p12 As ToolStripButton = btnDecNumDecimals
        p12.Name = "btnDecNumDecimals"
        p12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        p12.ImageTransparentColor = System.Drawing.Color.Magenta
        p12.Size = New System.Drawing.Size(23, 22)
        p12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        p12.Image = My.Resources.DecNumDecimals
        p12.Text = My.Resources.Strings.ToolBarVisorStandard_btnDecNumDecimals_Text
        p12.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDecNumDecimals_ToolTip

        Items.Add(btnDecNumDecimals)

        Dim p13 As ToolStripLabel = lblNumDecimals
        p13.Name = "lblNumDecimals"
        p13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        p13.Size = New System.Drawing.Size(23, 22)
        ' Placeholder until CanviarBotonsNumDecimals writes the count.
        p13.Text = "--"

        Items.Add(lblNumDecimals)

        Dim p122 As ToolStripButton = btnIncNumDecimals
        p122.Name = "btnIncNumDecimals"
        p122.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        p122.ImageTransparentColor = System.Drawing.Color.Magenta
        p122.Size = New System.Drawing.Size(23, 22)
        p122.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        p122.Image = My.Resources.IncNumDecimals
        p122.Text = My.Resources.Strings.ToolBarVisorStandard_btnIncNumDecimals_Text
        p122.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnIncNumDecimals_ToolTip

        Items.Add(btnIncNumDecimals)

        Dim p14 As ToolStripButton = btnEliminarDecimals
        p14.Name = "btnEliminarDecimals"
        p14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        p14.ImageTransparentColor = System.Drawing.Color.Magenta
        p14.Size = New System.Drawing.Size(23, 22)
        p14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        p14.Image = My.Resources.EliminarDecimals
        p14.Text = My.Resources.Strings.ToolBarVisorStandard_btnEliminarDecimals_ToolTip
        p14.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnEliminarDecimals_ToolTip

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
        Dim b15 As ToolStripButton = btnArbre
        b15.Name = "btnArbre"
        b15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b15.ImageTransparentColor = System.Drawing.Color.Magenta
        b15.Size = New System.Drawing.Size(23, 22)
        b15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b15.Image = My.Resources.Arbre
        b15.Text = My.Resources.Strings.ToolBarVisorStandard_btnArbreMostrar_Text
        b15.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnArbreMostrar_ToolTip

        Items.Add(btnArbre)
        '
        'btnDividirHoritzontal
        '
        Dim b16 As ToolStripButton = btnDividirHoritzontal
        b16.Name = "btnDividirHoritzontal"
        b16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b16.ImageTransparentColor = System.Drawing.Color.Magenta
        b16.Size = New System.Drawing.Size(23, 22)
        b16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ' Split buttons start disabled. CanviarBotonsDividir enables them once viewers exist.
        b16.Enabled = False
        b16.Image = My.Resources.DividirHoritzontal
        b16.Text = My.Resources.Strings.ToolBarVisorStandard_btnDividirHoritzontal_Text
        b16.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDividirHoritzontal_ToolTip

        Items.Add(btnDividirHoritzontal)
        '
        'btnDividirVertical
        '
        Dim b17 As ToolStripButton = btnDividirVertical
        b17.Name = "btnDividirVertical"
        b17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b17.ImageTransparentColor = System.Drawing.Color.Magenta
        b17.Size = New System.Drawing.Size(23, 22)
        b17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b17.Enabled = False
        b17.Image = My.Resources.DividirVertical
        b17.Text = My.Resources.Strings.ToolBarVisorStandard_btnDividirVertical_Text
        b17.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnDividirVertical_ToolTip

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
        Dim b18 As ToolStripButton = btnMarcarCampsBuits
        b18.Name = "btnMarcarCampsBuits"
        b18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b18.ImageTransparentColor = System.Drawing.Color.Magenta
        b18.Size = New System.Drawing.Size(23, 22)
        b18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b18.Image = My.Resources.MarcarCampsBuits
        b18.Text = My.Resources.Strings.ToolBarVisorStandard_btnMarcarCampsBuits_Text
        b18.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnMarcarCampsBuits_ToolTip

        Items.Add(btnMarcarCampsBuits)
        '
        'btnMarcarValorsIncorrectes
        '
        Dim b19 As ToolStripButton = btnMarcarValorsIncorrectes
        b19.Name = "btnMarcarValorsIncorrectes"
        b19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b19.ImageTransparentColor = System.Drawing.Color.Magenta
        b19.Size = New System.Drawing.Size(23, 22)
        b19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b19.Image = My.Resources.MarcarValorsIncorrectes
        b19.Text = My.Resources.Strings.ToolBarVisorStandard_btnMarcarValorsIncorrectes_Text
        b19.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnMarcarValorsIncorrectes_ToolTip

        Items.Add(btnMarcarValorsIncorrectes)

        Dim b20 As ToolStripButton = btnToolTips
        b20.Name = "btnToolTips"
        b20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b20.ImageTransparentColor = System.Drawing.Color.Magenta
        b20.Size = New System.Drawing.Size(23, 22)
        b20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b20.Image = My.Resources.Tooltips
        b20.Text = My.Resources.Strings.ToolBarVisorStandard_btnToolTips_Text
        b20.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btToolTips_ToolTip

        Items.Add(btnToolTips)

        Dim b21 As ToolStripButton = btnAjudaEpigraf
        b21.Name = "btnAjudaEpigraf"
        b21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        b21.ImageTransparentColor = System.Drawing.Color.Magenta
        b21.Size = New System.Drawing.Size(23, 22)
        b21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        b21.Image = My.Resources.Ajuda
        b21.Text = My.Resources.Strings.ToolBarVisorStandard_btnAjudaEpigraf_Text
        b21.ToolTipText = My.Resources.Strings.ToolBarVisorStandard_btnAjudaEpigraf_ToolTip

        Items.Add(btnAjudaEpigraf)
    End Sub

    ''' <summary>
    ''' Applied straight to the controls, and only to buttons; the label and separators keep their
    ''' style. Runs at start-up and on every property change.
    ''' </summary>
    Private Sub AplicaVisibilitatTextesBotons()
        For Each item As ToolBarItem In _standardToolBar.Items
            If TypeOf item.Tag Is ToolStripButton Then
                Dim button As ToolStripButton = CType(item.Tag, ToolStripButton)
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
    ''' While this form is selected, its tree selection, tree show/close and page show events drive
    ''' the help, tree, page and calculator buttons.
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
    ''' Same four events as AfegeixHandlersFormulari; the two lists must stay identical.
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
    ''' Must mirror EliminaHandlersAplicacio exactly, so each handler added here is removed at quit.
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
    ''' Detaching here drops the references the application's objects hold to this toolbar through
    ''' its handlers.
    ''' </summary>
    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
        EliminaHandlersFormulari(_formulariMostrat)
        EliminaHandlersAplicacio()
    End Sub

    ''' <summary>
    ''' A selected form enables the toolbar and gets its handlers; a deselected one disables it and
    ''' loses them. Attach and detach must pair up: a second selection with no deselect in between
    ''' would attach the same handlers again.
    ''' </summary>
    Private Sub Formularis_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Formulari Then
            ' This runs before the form handlers are attached and reads ActiveFormulario. On
            ' selection the application must therefore already have an active form.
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
    ''' With True, every button group is recomputed from the application state. With False, every
    ''' item, separators and label included, is disabled, while Visible and Selected keep their
    ''' values.
    ''' </summary>
    Private Sub HabilitarBotonsToolbar(ByVal habilitar As Boolean)
        If habilitar Then
            ' Items are looked up by the same keys passed to Create in ConstrueixToolBarNegoci. A
            ' key changed in one place only makes this lookup miss.
            Dim itemImprimir As ToolBarItem = _standardToolBar.Items(BOTO_IMPRIMIR)
            itemImprimir.Enabled = True
            itemImprimir.NotifyChange("Enabled")
            Dim itemVistaPrevia As ToolBarItem = _standardToolBar.Items(BOTO_VISTA_PREVIA)
            itemVistaPrevia.Enabled = True
            itemVistaPrevia.NotifyChange("Enabled")
            Dim itemSeparador1 As ToolBarItem = _standardToolBar.Items(SEPARADOR_1)
            itemSeparador1.Enabled = True
            ' This separator is shown only together with cut, copy and paste, which all depend on
            ' Modificable.
            itemSeparador1.Visible = _aplicacio.Modificable
            itemSeparador1.NotifyChange("Visible")
            Dim itemTallar As ToolBarItem = _standardToolBar.Items(BOTO_TALLAR)
            itemTallar.Enabled = True
            itemTallar.Visible = _aplicacio.Modificable
            ' The "Visible" notify also carries the Enabled set above, since toolbar_OnChange
            ' copies every property.
            itemTallar.NotifyChange("Visible")
            Dim itemCopiar As ToolBarItem = _standardToolBar.Items(BOTO_COPIAR)
            itemCopiar.Enabled = True
            itemCopiar.Visible = _aplicacio.Modificable
            itemCopiar.NotifyChange("Visible")
            Dim itemEnganxar As ToolBarItem = _standardToolBar.Items(BOTO_ENGANXAR)
            itemEnganxar.Enabled = True
            itemEnganxar.Visible = _aplicacio.Modificable
            itemEnganxar.NotifyChange("Visible")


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

            ' Uses the application's active page. When it is Nothing the page buttons keep their
            ' previous state.
            CanviarBotonsPagines(_aplicacio.ActivePagina)

            CanviarBotonsDividir()
            ' ActiveFormulario is dereferenced without a check, so this branch needs an active
            ' form.
            CanviarBotonsArbreEpigrafs(_aplicacio.ActiveFormulario.ArbreEpigrafs)
            CanviarBotoMarcarCampsBuits()
            CanviarBotoMarcarValorsIncorrectes()
            CanviarBotoToolTips()
            CanviarBotonsNumDecimals()
            CanviarBotoEliminarDecimals()

            CanviarBotoCalculadora()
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
    ''' Only a navigation node selected in the tree's node collection updates the help button.
    ''' </summary>
    Private Sub Formularis_OnItemCollectionSelectionChanged(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is NodeArbreNavegacioCollection AndAlso TypeOf e.Item Is NodeArbreNavegacio Then
            CanviarBotoAjudaEpigraf(CType(e.Item, NodeArbreNavegacio))
        End If
    End Sub

    ''' <summary>
    ''' A shown page updates the page buttons. A shown field updates the calculator, which depends
    ''' on the field type.
    ''' </summary>
    Private Sub Formularis_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Pagina Then
            Dim p As Pagina = CType(item, Pagina)
            CanviarBotonsPagines(p)
        ElseIf TypeOf item Is Camp Then
            CanviarBotoCalculadora()
        End If
    End Sub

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
    ''' The tree button is always enabled here and checked while the tree is visible. Called on tree
    ''' show and close so it tracks the pane.
    ''' </summary>
    Private Sub CanviarBotonsArbreEpigrafs(ByVal arbre As ArbreEpigrafs)
        Dim I As ToolBarItem = _standardToolBar.Items(BOTO_ARBRE)
        Dim m As ToolStripButton = CType(I.Tag, ToolStripButton)
        I.Enabled = True
        I.Selected = arbre.Visible
        I.NotifyChange("Selected")
    End Sub

    ''' <summary>
    ''' The three decimal items share one visibility rule. The count is held between 0 and 5 by
    ''' disabling the button at each end. With 0 only increment is enabled, with 5 only decrement,
    ''' and with 2 both are.
    ''' </summary>
    Private Sub CanviarBotonsNumDecimals()
        Dim decremndDecimals As ToolBarItem = _standardToolBar.Items(BOTO_DECNUMDECIMALS)
        decremndDecimals.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        decremndDecimals.NotifyChange("Visible")
        decremndDecimals.Enabled = _aplicacio.Propietats.NumDecimalsVisu > 0
        decremndDecimals.NotifyChange("Enabled")

        Dim incrmentDecimals As ToolBarItem = _standardToolBar.Items(BOTO_INCNUMDECIMALS)
        incrmentDecimals.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        incrmentDecimals.NotifyChange("Visible")
        incrmentDecimals.Enabled = _aplicacio.Propietats.NumDecimalsVisu < 5
        incrmentDecimals.NotifyChange("Enabled")

        Dim lblDecimal As ToolBarItem = _standardToolBar.Items(LABEL_NUMDECIMALS)
        lblDecimal.Visible = _aplicacio.Propietats.MostrarIncDecDecimals AndAlso _aplicacio.Modificable
        lblDecimal.Enabled = True
        lblDecimal.NotifyChange("Visible")
        ' The label text is not among what toolbar_OnChange copies, so it is written to the
        ' control directly. While hidden, the label keeps its previous text. Example:
        ' NumDecimalsVisu 3 shows "3d".
        If lblDecimal.Visible Then
            lblNumDecimals.Text = String.Format("{0}d", _aplicacio.Propietats.NumDecimalsVisu)
        End If

    End Sub

    ''' <summary>
    ''' Shown only when the calculator option is on and the application is modifiable. Enabled only
    ''' while the active field is Decimal or Integer, so no active field, or any other field type,
    ''' disables it. Called again whenever a field is shown.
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
    ''' The split items are found by their controls rather than by key. With no page viewer both are
    ''' disabled, and their checked state is left as it was.
    ''' </summary>
    Private Sub CanviarBotonsDividir()
        Dim i1 As ToolBarItem = _standardToolBar.Items.FindByTag(btnDividirHoritzontal)
        Dim m1 As ToolStripButton = CType(i1.Tag, ToolStripButton)
        Dim i2 As ToolBarItem = _standardToolBar.Items.FindByTag(btnDividirVertical)
        Dim m2 As ToolStripButton = CType(i2.Tag, ToolStripButton)

        If _aplicacio.VisorsPagines.Count = 0 Then
            i1.Enabled = False
            i2.Enabled = False
        Else
            i1.Enabled = True
            i2.Enabled = True
            ' A split direction is checked only when more than one viewer exists and the
            ' orientation matches. Example: 2 viewers with vertical orientation check only the
            ' vertical button; 1 viewer checks neither.
            i1.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Aplicacion.eOrientacioSplit.Horizontal
            i2.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Aplicacion.eOrientacioSplit.Vertical
        End If
        ' Notifying "Enabled" also pushes Selected to the controls, since toolbar_OnChange copies
        ' every property.
        i1.NotifyChange("Enabled")
        i2.NotifyChange("Enabled")
    End Sub

    ''' <summary>
    ''' Hidden when the application isn't modifiable; otherwise shown, enabled and checked from
    ''' MostrarTooltips. In the hidden branch, Enabled and Selected are not touched.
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
    ''' Same rule as CanviarBotoToolTips, checked from MarcarCampsBuits.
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
    ''' Same rule as CanviarBotoToolTips, checked from MarcarValorsIncorrectes.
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
    ''' Same rule as the other toggles, except that visibility also needs
    ''' MostrarEliminarDecimalsNoSignificatius. Checked from EliminarDecimalsNosignificatius.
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
    ''' Only a non-null, selected node updates the help button, which is enabled when the node has
    ''' help text. For any other node the button keeps its state.
    ''' </summary>
    Private Sub CanviarBotoAjudaEpigraf(ByVal n As NodeArbreNavegacio)
        If n IsNot Nothing AndAlso n.Selected Then
            Dim De As ToolBarItem = _standardToolBar.Items.FindByTag(btnAjudaEpigraf)
            De.Enabled = n.Ajuda.Length > 0
            De.NotifyChange("Enabled")
        End If
    End Sub

    ''' <summary>
    ''' Selecting a page viewer that holds a page updates the page buttons for that page.
    ''' Deselection and viewers without a page change nothing.
    ''' </summary>
    Private Sub VisorsPagines_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is VisorPagina Then
            Dim vp As VisorPagina = CType(item, VisorPagina)
            If vp.Selected AndAlso (vp.Pagina IsNot Nothing) Then
                CanviarBotonsPagines(vp.Pagina)
            End If
        End If
    End Sub

    Private Sub VisorsPagines_OnSelectionChanged(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf collection Is VisorPaginaCollection AndAlso TypeOf e.Item Is VisorPagina Then
            If CType(e.Item, VisorPagina).Selected AndAlso _aplicacio.ActiveFormulario IsNot Nothing Then
                CanviarBotonsPagines(_aplicacio.ActiveFormulario.ActivePagina)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adding or removing a viewer can cross the 0 and 1 viewer thresholds used by
    ''' CanviarBotonsDividir.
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

    Private Sub Propietats_OnChange(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Propietats Then
            ActualitzaToolBar()
        End If
    End Sub

    ''' <summary>
    ''' Covers the buttons that depend on Propietats or on the viewer count. The page, tree and help
    ''' buttons follow their own events.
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
    ''' Builds one ToolBarItem per control, with the control as Tag, and adds the toolbar named
    ''' "Standard" to the application's toolbars. The on-screen order is set by InicialitzaToolBar.
    ''' Separators are matched by object, so the ToolStripSeparatorN field, not its place in the
    ''' strip, decides which separator a SEPARADOR_ key controls.
    ''' </summary>
    Private Sub ConstrueixToolBarNegoci()
        Dim be As ToolBarItem

        _standardToolBar = _aplicacio.ToolBars.Create("Standard")
        _aplicacio.ToolBars.Add(_standardToolBar)

        be = _standardToolBar.Items.Create(BOTO_IMPRIMIR, String.Empty, btnImprimir)
        _standardToolBar.Items.Add(be)
        ' The control's Click goes to the item, and the item's OnClick runs the action.
        AddHandler btnImprimir.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemImprimir_OnClick

        be = _standardToolBar.Items.Create(BOTO_VISTA_PREVIA, String.Empty, btnImprimirVistaPrevia)
        _standardToolBar.Items.Add(be)
        AddHandler btnImprimirVistaPrevia.Click, AddressOf ToolbarButtonActivate
        AddHandler be.OnClick, AddressOf itemImprimirVistaPrevia_OnClick

        ' Separators and the label get no click handlers; they only take state.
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

        ' Toolbar-level handlers serve every item. OnChange copies state to the controls, and
        ' OnClick reroutes clicks that came from other sources.
        AddHandler _standardToolBar.OnChange, AddressOf toolbar_OnChange
        AddHandler _standardToolBar.OnClick, AddressOf toolbar_OnClick
    End Sub

    Private Sub itemImprimirVistaPrevia_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.VistaPrevia(source)
    End Sub

    Private Sub itemImprimir_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.ImprimirAmbDialeg(source)
    End Sub

    Private Sub itemtallar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Tallar()
    End Sub

    Private Sub itemCopiar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Copiar()
    End Sub

    Private Sub itemEnganxar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.Enganxar()
    End Sub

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

    Private Sub itemDecNumDecimals_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.DecrementarNumDecimals()
    End Sub

    Private Sub itemIncNumDecimals_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.IncrementarNumDecimals()
    End Sub

    Private Sub itemCalculadora_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.MostrarCalculadora()
    End Sub

    Private Sub itemArbre_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarVisibilitatArbreEpigrafs()
    End Sub

    Private Sub itemDividirHoritzontal_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarDividirHoritzontal()
    End Sub

    Private Sub itemDividirVertical_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.CanviarDividirVertical()
    End Sub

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

    Private Sub itemAjudaEpigraf_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        _accionsVisor.MostraAjudaNodeArbreNavegacio(Me)
    End Sub

    ''' <summary>
    ''' Every NotifyChange on an item lands here, and the property name in s is not read. Enabled,
    ''' Visible and, for buttons, Selected are all copied to the control at once. So notifying
    ''' "Visible" or "" after setting Enabled still pushes Enabled. A property set on an item with
    ''' no NotifyChange stays unseen until the next notify on that item.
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

    Private Sub toolbar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        ' A click that reached the item with its own button as source has already been handled and
        ' is let through. A click from any other source is replayed with the button as source. If
        ' that replay raises OnClick again, this identity check stops it from repeating.
        If Not (item.Tag Is source) Then
            Dim m As ToolStripButton = TryCast(item.Tag, ToolStripButton)
            ProcessButtonClick(m)
        End If
    End Sub

    ''' <summary>
    ''' Each button Click is routed to its ToolBarItem, not straight to an action. The action then
    ''' runs from the item's OnClick handler, so any other code that clicks the item gets the same
    ''' behaviour.
    ''' </summary>
    Private Sub ToolbarButtonActivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ProcessButtonClick(CType(sender, ToolStripButton))
    End Sub

    Private Sub ProcessButtonClick(ByVal button As ToolStripButton)
        ' The item is found by reference to the control, so only controls registered in
        ' ConstrueixToolBarNegoci can be processed here.
        _standardToolBar.Items.FindByTag(button).Click(button)
    End Sub

#End Region

    ''' <summary>
    ''' Enables the four page buttons from the position of the given page in the active form.
    ''' Example with 5 pages: index 0 disables first and previous, and index 4 disables next and
    ''' last. Index 2 enables all four. With a single page, index 0 is also Count - 1, so all four
    ''' are disabled.
    ''' </summary>
    Private Sub CanviarBotonsPagines(ByVal paginaVisible As Pagina)
        ' With no page or no active form nothing changes, and the buttons keep their last state.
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

        ' The Enabled values above only reach the controls through these notifies. The empty name
        ' is enough because toolbar_OnChange does not read it.
        _standardToolBar.Items.FindByTag(btnPagSeguent).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagUltima).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagAnterior).NotifyChange("")
        _standardToolBar.Items.FindByTag(btnPagPrimera).NotifyChange("")

    End Sub
End Class
