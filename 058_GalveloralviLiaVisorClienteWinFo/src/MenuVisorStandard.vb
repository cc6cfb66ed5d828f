' Builds a WinForms menu bar for the viewer and mirrors each of its entries as a business-layer
' MenuItem inside menus registered with the Aplicacion object. A click on a ToolStripMenuItem is
' routed to its paired MenuItem, whose OnClick handler calls the matching AccionsVisor action. In
' the other direction, state written on a MenuItem and announced with NotifyChange reaches the
' ToolStripMenuItem's Text, Enabled, Visible and Checked through the OnChange handler. The two
' objects of each pair find each other through their Tag properties. Events from the application,
' the selected form, its page viewers and its properties decide which entries are enabled, checked
' or visible. The constructor only builds the controls: Inicialitza must run before the menu does
' anything, and the application's OnQuit detaches the handlers again.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base


''' <summary>
''' A MenuStrip whose items are created in code. Each visible entry is backed by a MenuItem held in
''' one of the seven Base.Menu objects kept in the fields below.
''' </summary>
Public Class MenuVisorStandard
    Inherits MenuStrip

#Region " Variables y Miembros Privados "
    ''' <summary>
    ''' Application passed to Inicialitza. It supplies the menu registry, the forms, the page
    ''' viewers and the properties read by every Canviar method. It stays Nothing until Inicialitza
    ''' runs.
    ''' </summary>
    Private _aplicacio As Negocio.Aplicacion
    ''' <summary>
    ''' Business menus, one per dropdown. ConstrueixMenuNegoci creates each one from its heading
    ''' ToolStripMenuItem and adds it to _aplicacio.Menus. _menuImprimir and _menuAnarA are nested:
    ''' their headings are themselves items of _menuFitxer and _menuQuestionari.
    ''' </summary>
    Private _menuFitxer As Base.Menu = Nothing
    Private _menuImprimir As Base.Menu = Nothing
    Private _menuEdicio As Base.Menu = Nothing
    Private _menuVeure As Base.Menu = Nothing
    Private _menuAnarA As Base.Menu = Nothing
    ''' <summary>
    ''' _menuQuestionari holds the AnarA heading and the outline, split and decimal entries, while
    ''' _menuAnarA holds only the four page-navigation entries.
    ''' </summary>
    Private _menuQuestionari As Base.Menu = Nothing
    Private _menuAjuda As Base.Menu = Nothing
    ''' <summary>
    ''' Form whose tree and page events were last subscribed by AfegeixHandlersFormulari. It is not
    ''' cleared on deselection, so Aplicacion_OnQuit can still pass it to EliminaHandlersFormulari.
    ''' </summary>
    Private _formulariMostrat As Negocio.Formulari = Nothing

    ''' <summary>
    ''' Performs every command the menu offers. The click handlers near the end of the class forward
    ''' to it and add no logic of their own. It is built in Inicialitza from the same application.
    ''' </summary>
    Private _accionsVisor As AccionsVisor
#End Region

#Region " Metodos Privados"
    ''' <summary>
    ''' Creates the ToolStripMenuItem tree: five top-level headings (Fitxer, Edicio, Veure,
    ''' Questionari, Ajuda), their dropdowns and the nested Imprimir and AnarA submenus, with icons,
    ''' sizes, shortcut keys and resource texts. It wires no events. ConstrueixMenuNegoci later
    ''' reads each item's Text to name the business menus and items, so the texts must be set here
    ''' first.
    ''' </summary>
    Private Sub InitialitzaMenu()
        Me.FitxerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpQuestionariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpQuestionariBlancToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreviaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdicioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TallarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnganxarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VeureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AugmentarZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisminuirZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjustarAmpladaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjustarAlcadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuestionariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnarAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimeraPaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnteriorPaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeguentPaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltimaPaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VeureEpigrafsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DividirHoritzontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DividirVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarcarCampsBuitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaCampsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AjudaEpigrafToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarcarValorsIncorrectesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncrementarDecimalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecrementarDecimalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarDecimalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        ' Layout is suspended while dozens of items are configured and resumed at the end, so the
        ' strip is not laid out again after every single property assignment.
        Me.SuspendLayout()
        '
        'FitxerToolStripMenuItem
        '
        Me.FitxerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirToolStripMenuItem, Me.VistaPreviaToolStripMenuItem})
        ' Top-level heading. Its dropdown holds the Imprimir submenu and the print-preview entry.
        Me.FitxerToolStripMenuItem.Name = "FitxerToolStripMenuItem"
        Me.FitxerToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.FitxerToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_FitxerToolStripMenuItem_Text
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpQuestionariToolStripMenuItem, Me.ImpQuestionariBlancToolStripMenuItem})
        Me.ImprimirToolStripMenuItem.Image = My.Resources.Resources.Imprimir
        ' Pixels of this colour in the resource bitmap are drawn transparent. The same setting is
        ' repeated for every item that has an icon.
        Me.ImprimirToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.ImprimirToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_ImprimirToolStripMenuItem_Text
        '
        'ImpQuestionariToolStripMenuItem
        '
        Me.ImpQuestionariToolStripMenuItem.Name = "ImpQuestionariToolStripMenuItem"
        Me.ImpQuestionariToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ImpQuestionariToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_ImpQuestionariToolStripMenuItem_Text
        '
        'ImpQuestionariBlancToolStripMenuItem
        '
        Me.ImpQuestionariBlancToolStripMenuItem.Name = "ImpQuestionariBlancToolStripMenuItem"
        Me.ImpQuestionariBlancToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.ImpQuestionariBlancToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_ImpQuestionariBlancToolStripMenuItem_Text
        '
        'VistaPreviaToolStripMenuItem
        '
        Me.VistaPreviaToolStripMenuItem.Image = My.Resources.Resources.ImprimirVistaPrevia
        Me.VistaPreviaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VistaPreviaToolStripMenuItem.Name = "VistaPreviaToolStripMenuItem"
        Me.VistaPreviaToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.VistaPreviaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_VistaPreviaToolStripMenuItem_Text
        '
        'EdicioToolStripMenuItem
        '
        Me.EdicioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TallarToolStripMenuItem, Me.CopiarToolStripMenuItem, Me.EnganxarToolStripMenuItem})
        Me.EdicioToolStripMenuItem.Name = "EdicioToolStripMenuItem"
        Me.EdicioToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.EdicioToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_EdicioToolStripMenuItem_Text
        '
        'TallarToolStripMenuItem
        '
        Me.TallarToolStripMenuItem.Image = My.Resources.Resources.Tallar
        Me.TallarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TallarToolStripMenuItem.Name = "TallarToolStripMenuItem"
        Me.TallarToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.TallarToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_TallarToolStripMenuItem_Text
        ' Ctrl+X, Ctrl+C and Ctrl+V raise the item's Click just like a mouse click, so the
        ' shortcuts go through the same handler chain that ConstrueixMenuNegoci attaches.
        Me.TallarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X
        '
        'CopiarToolStripMenuItem
        '
        Me.CopiarToolStripMenuItem.Image = My.Resources.Resources.Copiar
        Me.CopiarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopiarToolStripMenuItem.Name = "CopiarToolStripMenuItem"
        Me.CopiarToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.CopiarToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_CopiarToolStripMenuItem_Text
        Me.CopiarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C
        '
        'EnganxarToolStripMenuItem
        '
        Me.EnganxarToolStripMenuItem.Image = My.Resources.Resources.Enganxar
        Me.EnganxarToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EnganxarToolStripMenuItem.Name = "EnganxarToolStripMenuItem"
        Me.EnganxarToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.EnganxarToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_EnganxarToolStripMenuItem_Text
        Me.EnganxarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V
        '
        'VeureToolStripMenuItem
        '
        Me.VeureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AugmentarZoomToolStripMenuItem, Me.DisminuirZoomToolStripMenuItem, Me.AjustarAmpladaToolStripMenuItem, Me.AjustarAlcadaToolStripMenuItem})
        Me.VeureToolStripMenuItem.Name = "VeureToolStripMenuItem"
        Me.VeureToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.VeureToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_VeureToolStripMenuItem_Text
        '
        'AugmentarZoomToolStripMenuItem
        '
        Me.AugmentarZoomToolStripMenuItem.Image = My.Resources.Resources.Apropar
        Me.AugmentarZoomToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AugmentarZoomToolStripMenuItem.Name = "AugmentarZoomToolStripMenuItem"
        Me.AugmentarZoomToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AugmentarZoomToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AugmentarZoomToolStripMenuItem_Text
        '
        'DisminuirZoomToolStripMenuItem
        '
        Me.DisminuirZoomToolStripMenuItem.Image = My.Resources.Resources.Allunyar
        Me.DisminuirZoomToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DisminuirZoomToolStripMenuItem.Name = "DisminuirZoomToolStripMenuItem"
        Me.DisminuirZoomToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.DisminuirZoomToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_DisminuirZoomToolStripMenuItem_Text
        '
        'AjustarAmpladaToolStripMenuItem
        '
        Me.AjustarAmpladaToolStripMenuItem.Image = My.Resources.Resources.AjustarAmplada
        Me.AjustarAmpladaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AjustarAmpladaToolStripMenuItem.Name = "AjustarAmpladaToolStripMenuItem"
        Me.AjustarAmpladaToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AjustarAmpladaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AjustarAmpladaToolStripMenuItem_Text
        '
        'AjustarAlcadaToolStripMenuItem
        '
        Me.AjustarAlcadaToolStripMenuItem.Image = My.Resources.Resources.AjustarAlcada
        Me.AjustarAlcadaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AjustarAlcadaToolStripMenuItem.Name = "AjustarAlcadaToolStripMenuItem"
        Me.AjustarAlcadaToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AjustarAlcadaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AjustarAlcadaToolStripMenuItem_Text
        '
        'QuestionariToolStripMenuItem
        '
        Me.QuestionariToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnarAToolStripMenuItem, Me.VeureEpigrafsToolStripMenuItem, Me.DividirHoritzontalToolStripMenuItem, Me.DividirVerticalToolStripMenuItem, Me.DecrementarDecimalsToolStripMenuItem, Me.IncrementarDecimalsToolStripMenuItem, Me.EliminarDecimalsToolStripMenuItem})
        ' The Questionari dropdown is ordered as follows: the AnarA submenu, the outline tree, the
        ' two split modes, then decrement, increment and remove-decimals.
        Me.QuestionariToolStripMenuItem.Name = "QuestionariToolStripMenuItem"
        Me.QuestionariToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.QuestionariToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_QuestionariToolStripMenuItem_Text
        '
        'AnarAToolStripMenuItem
        '
        Me.AnarAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrimeraPaginaToolStripMenuItem, Me.AnteriorPaginaToolStripMenuItem, Me.SeguentPaginaToolStripMenuItem, Me.UltimaPaginaToolStripMenuItem})
        ' Submenu heading for the four page-navigation entries. It is an item of _menuQuestionari
        ' and also the control _menuAnarA is created from.
        Me.AnarAToolStripMenuItem.Name = "AnarAToolStripMenuItem"
        Me.AnarAToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.AnarAToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AnarAToolStripMenuItem_Text
        '
        'PrimeraPaginaToolStripMenuItem
        '
        Me.PrimeraPaginaToolStripMenuItem.Image = My.Resources.Resources.PagPrimera
        Me.PrimeraPaginaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrimeraPaginaToolStripMenuItem.Name = "PrimeraPaginaToolStripMenuItem"
        Me.PrimeraPaginaToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrimeraPaginaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_PrimeraPaginaToolStripMenuItem_Text
        '
        'AnteriorPaginaToolStripMenuItem
        '
        Me.AnteriorPaginaToolStripMenuItem.Image = My.Resources.Resources.PagAnterior
        Me.AnteriorPaginaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AnteriorPaginaToolStripMenuItem.Name = "AnteriorPaginaToolStripMenuItem"
        Me.AnteriorPaginaToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.AnteriorPaginaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AnteriorPaginaToolStripMenuItem_Text
        '
        'SeguentPaginaToolStripMenuItem
        '
        Me.SeguentPaginaToolStripMenuItem.Image = My.Resources.Resources.PagSeguent
        Me.SeguentPaginaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SeguentPaginaToolStripMenuItem.Name = "SeguentPaginaToolStripMenuItem"
        Me.SeguentPaginaToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SeguentPaginaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_SeguentPaginaToolStripMenuItem_Text
        '
        'UltimaPaginaToolStripMenuItem
        '
        Me.UltimaPaginaToolStripMenuItem.Image = My.Resources.Resources.PagUltima
        Me.UltimaPaginaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UltimaPaginaToolStripMenuItem.Name = "UltimaPaginaToolStripMenuItem"
        Me.UltimaPaginaToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.UltimaPaginaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_UltimaPaginaToolStripMenuItem_Text
        '
        'VeureEpigrafsToolStripMenuItem
        '
        Me.VeureEpigrafsToolStripMenuItem.Image = My.Resources.Resources.Arbre
        Me.VeureEpigrafsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VeureEpigrafsToolStripMenuItem.Name = "VeureEpigrafsToolStripMenuItem"
        Me.VeureEpigrafsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.VeureEpigrafsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_VeureEpigrafsToolStripMenuItem_Text
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarcarCampsBuitsToolStripMenuItem, Me.MarcarValorsIncorrectesToolStripMenuItem, Me.AjudaCampsToolStripMenuItem, Me.AjudaEpigrafToolStripMenuItem})
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AjudaToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AjudaToolStripMenuItem_Text
        '
        'DividirHoritzontalToolStripMenuItem
        '
        Me.DividirHoritzontalToolStripMenuItem.Image = My.Resources.Resources.DividirHoritzontal
        Me.DividirHoritzontalToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DividirHoritzontalToolStripMenuItem.Name = "DividirHoritzontalToolStripMenuItem"
        Me.DividirHoritzontalToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DividirHoritzontalToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_DividirHoritzontalToolStripMenuItem_Text
        '
        'DividirVerticalToolStripMenuItem
        '
        Me.DividirVerticalToolStripMenuItem.Image = My.Resources.Resources.DividirVertical
        Me.DividirVerticalToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DividirVerticalToolStripMenuItem.Name = "DividirVerticalToolStripMenuItem"
        Me.DividirVerticalToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DividirVerticalToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_DividirVerticalToolStripMenuItem_Text
        '
        'DecrementarDecimalsToolStripMenuItem
        '
        Me.DecrementarDecimalsToolStripMenuItem.Image = My.Resources.Resources.DecNumDecimals
        Me.DecrementarDecimalsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        ' The Name string differs from the field name, as it also does for the increment and
        ' empty-field items below. Code that looks items up by Name must use these strings.
        Me.DecrementarDecimalsToolStripMenuItem.Name = "DecNumDecimalsToolStripMenuItem"
        Me.DecrementarDecimalsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DecrementarDecimalsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_DecrementarDecimalsToolStripMenuItem_Text
        '
        'IncrementarDecimalsToolStripMenuItem
        '
        Me.IncrementarDecimalsToolStripMenuItem.Image = My.Resources.Resources.IncNumDecimals
        Me.IncrementarDecimalsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IncrementarDecimalsToolStripMenuItem.Name = "IncNumDecimalsToolStripMenuItem"
        Me.IncrementarDecimalsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.IncrementarDecimalsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_IncrementarDecimalsToolStripMenuItem_Text
        '
        'EliminarDecimalsToolStripMenuItem
        '
        Me.EliminarDecimalsToolStripMenuItem.Image = My.Resources.Resources.EliminarDecimals
        Me.EliminarDecimalsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminarDecimalsToolStripMenuItem.Name = "EliminarDecimalsToolStripMenuItem"
        Me.EliminarDecimalsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EliminarDecimalsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_EliminarDecimalsToolStripMenuItem_Text
        '
        'MarcarCampsBuitsToolStripMenuItem
        '
        Me.MarcarCampsBuitsToolStripMenuItem.Image = My.Resources.Resources.MarcarCampsBuits
        Me.MarcarCampsBuitsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarcarCampsBuitsToolStripMenuItem.Name = "MarcarCampsBuitsCampsToolStripMenuItem"
        Me.MarcarCampsBuitsToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.MarcarCampsBuitsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_MarcarCampsBuitsToolStripMenuItem_Text
        '
        'MarcarValorsIncorrectesToolStripMenuItem
        '
        Me.MarcarValorsIncorrectesToolStripMenuItem.Image = My.Resources.Resources.MarcarValorsIncorrectes
        Me.MarcarValorsIncorrectesToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MarcarValorsIncorrectesToolStripMenuItem.Name = "MarcarValorsIncorrectesToolStripMenuItem"
        Me.MarcarValorsIncorrectesToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.MarcarValorsIncorrectesToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_MarcarValorsIncorrectesToolStripMenuItem_Text
        '
        'AjudaCampsToolStripMenuItem
        '
        Me.AjudaCampsToolStripMenuItem.Image = My.Resources.Resources.Tooltips
        Me.AjudaCampsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AjudaCampsToolStripMenuItem.Name = "AjudaCampsToolStripMenuItem"
        Me.AjudaCampsToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.AjudaCampsToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AjudaCampsToolStripMenuItem_Text
        '
        'AjudaEpigrafToolStripMenuItem
        '
        Me.AjudaEpigrafToolStripMenuItem.Image = My.Resources.Resources.Ajuda
        Me.AjudaEpigrafToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AjudaEpigrafToolStripMenuItem.Name = "AjudaEpigrafToolStripMenuItem"
        Me.AjudaEpigrafToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AjudaEpigrafToolStripMenuItem.Text = My.Resources.Strings.MenuVisorStandard_AjudaEpigrafToolStripMenuItem_Text
        '
        'MenuVisorStandard
        '
        Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FitxerToolStripMenuItem, Me.EdicioToolStripMenuItem, Me.VeureToolStripMenuItem, Me.QuestionariToolStripMenuItem, Me.AjudaToolStripMenuItem})
        ' Passing False resumes layout without forcing an immediate layout pass.
        Me.ResumeLayout(False)

    End Sub


#End Region

#Region " Metodos de la Clase Base "
    ''' <summary>
    ''' Only builds the controls. Until Inicialitza runs, no Click handler is attached, so the
    ''' entries do nothing when clicked.
    ''' </summary>
    Public Sub New()
        InitialitzaMenu()
    End Sub

    ''' <summary>
    ''' Connects the menu to an application, and the order of steps matters. _aplicacio must be set
    ''' before ConstrueixMenuNegoci reads its Menus. The menus must exist before HabilitarBotonsMenu
    ''' looks items up in them. The application handlers are attached before the first disabling
    ''' pass. Every call creates and registers a fresh set of menus, items and subscriptions.
    ''' </summary>
    Public Sub Inicialitza(ByVal app As Aplicacion)
        _aplicacio = app
        _accionsVisor = New AccionsVisor(_aplicacio)
        ConstrueixMenuNegoci()
        AfegeixHandlersAplicacio()
        ' Starts with the menu disabled. Formularis_OnItemSelect enables the entries once a form
        ' is selected.
        HabilitarBotonsMenu(False)
    End Sub
#End Region

#Region " Construccion Menu "
    ''' <summary>
    ''' Builds the business side of the menu. For each dropdown it creates a Base.Menu named after
    ''' the heading, registers it in _aplicacio.Menus and adds one MenuItem per ToolStripMenuItem
    ''' through AddMenuItem. Headings and submenu headings are added with no handlers, so they only
    ''' mirror state. Leaf entries get both an action handler and the MenuXActivate handler that
    ''' routes their WinForms clicks to the right menu.
    ''' </summary>
    Private Sub ConstrueixMenuNegoci()
        ' The heading's Text is read at this point, so the resource text assigned in
        ' InitialitzaMenu becomes the menu's name.
        _menuFitxer = _aplicacio.Menus.Create(Me.FitxerToolStripMenuItem.Text, String.Empty, Me.FitxerToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuFitxer)
        ' Created alongside _menuFitxer because the Imprimir button is both an entry of Fitxer and
        ' the heading of its own submenu.
        _menuImprimir = _aplicacio.Menus.Create(Me.ImprimirToolStripMenuItem.Text, String.Empty, Me.ImprimirToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuImprimir)

        ' Menu Fitxer
        AddMenuItem(_menuFitxer, Me.FitxerToolStripMenuItem, Nothing, Nothing)

        AddMenuItem(_menuFitxer, Me.VistaPreviaToolStripMenuItem, AddressOf VistaPreviaClickHandler, AddressOf MenuFitxerActivate)
        ' Here Imprimir is an item of _menuFitxer, and its Tag ends up pointing to this MenuItem.
        ' It gets no Click handler, so opening the submenu triggers no action.
        AddMenuItem(_menuFitxer, Me.ImprimirToolStripMenuItem, Nothing, Nothing)

        ' Both print entries are items of _menuImprimir, which is where MenuImprimirActivate
        ' searches for the clicked button. The menu passed here and the menu used by the activate
        ' handler must match.
        AddMenuItem(_menuImprimir, Me.ImpQuestionariToolStripMenuItem, AddressOf ImpQuestionariClickHandler, AddressOf MenuImprimirActivate)
        AddMenuItem(_menuImprimir, Me.ImpQuestionariBlancToolStripMenuItem, AddressOf ImpQuestionariBlancClickHandler, AddressOf MenuImprimirActivate)

        ' Menu Edicio
        _menuEdicio = _aplicacio.Menus.Create(Me.EdicioToolStripMenuItem.Text, String.Empty, Me.EdicioToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuEdicio)
        ' Besides being enabled or disabled like the other headings, the Edicio heading is shown
        ' or hidden as a whole according to _aplicacio.Modificable.
        AddMenuItem(_menuEdicio, Me.EdicioToolStripMenuItem, Nothing, Nothing)
        AddMenuItem(_menuEdicio, Me.TallarToolStripMenuItem, AddressOf TallarClickHandler, AddressOf MenuEdicioActivate)
        AddMenuItem(_menuEdicio, Me.CopiarToolStripMenuItem, AddressOf CopiarClickHandler, AddressOf MenuEdicioActivate)
        AddMenuItem(_menuEdicio, Me.EnganxarToolStripMenuItem, AddressOf EnganxarClickHandler, AddressOf MenuEdicioActivate)

        'Menu Veure
        _menuVeure = _aplicacio.Menus.Create(Me.VeureToolStripMenuItem.Text, String.Empty, Me.VeureToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuVeure)

        AddMenuItem(_menuVeure, Me.VeureToolStripMenuItem, Nothing, Nothing)
        AddMenuItem(_menuVeure, Me.AugmentarZoomToolStripMenuItem, AddressOf AugmentarZoomClickHandler, AddressOf MenuVeureActivate)
        AddMenuItem(_menuVeure, Me.DisminuirZoomToolStripMenuItem, AddressOf DisminuirZoomClickHandler, AddressOf MenuVeureActivate)
        AddMenuItem(_menuVeure, Me.AjustarAmpladaToolStripMenuItem, AddressOf AjustarAmpladaZoomClickHandler, AddressOf MenuVeureActivate)
        AddMenuItem(_menuVeure, Me.AjustarAlcadaToolStripMenuItem, AddressOf AjustarAlcadaZoomClickHandler, AddressOf MenuVeureActivate)

        'Menu Questionari
        _menuQuestionari = _aplicacio.Menus.Create(Me.QuestionariToolStripMenuItem.Text, String.Empty, Me.QuestionariToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuQuestionari)
        ' AnarA gets its own menu so the four navigation entries can be looked up under _menuAnarA
        ' by CanviarBotonsPagines and MenuAnarAActivate.
        _menuAnarA = _aplicacio.Menus.Create(Me.AnarAToolStripMenuItem.Text, String.Empty, Me.AnarAToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuAnarA)

        AddMenuItem(_menuQuestionari, Me.QuestionariToolStripMenuItem, Nothing, Nothing)
        ' The AnarA heading belongs to _menuQuestionari, not to _menuAnarA, so
        ' CanviarBotonsPagines enables it through _menuQuestionari.
        AddMenuItem(_menuQuestionari, Me.AnarAToolStripMenuItem, Nothing, Nothing)
        AddMenuItem(_menuQuestionari, Me.VeureEpigrafsToolStripMenuItem, AddressOf VeureEpigrafsClickHandler, AddressOf MenuQuestionariActivate)
        AddMenuItem(_menuQuestionari, Me.DividirHoritzontalToolStripMenuItem, AddressOf DividirHoritzontalClickHandler, AddressOf MenuQuestionariActivate)
        AddMenuItem(_menuQuestionari, Me.DividirVerticalToolStripMenuItem, AddressOf DividirVerticalClickHandler, AddressOf MenuQuestionariActivate)
        AddMenuItem(_menuQuestionari, Me.DecrementarDecimalsToolStripMenuItem, AddressOf DecrementarDecimalsClickHandler, AddressOf MenuQuestionariActivate)
        AddMenuItem(_menuQuestionari, Me.IncrementarDecimalsToolStripMenuItem, AddressOf IncrementarDecimalsClickHandler, AddressOf MenuQuestionariActivate)
        AddMenuItem(_menuQuestionari, Me.EliminarDecimalsToolStripMenuItem, AddressOf EliminarDecimalsClickHandler, AddressOf MenuQuestionariActivate)

        ' Each navigation entry is enabled or disabled by CanviarBotonsPagines according to the
        ' position of the page being shown.
        AddMenuItem(_menuAnarA, Me.PrimeraPaginaToolStripMenuItem, AddressOf PrimeraPaginaClickHandler, AddressOf MenuAnarAActivate)
        AddMenuItem(_menuAnarA, Me.AnteriorPaginaToolStripMenuItem, AddressOf AnteriorPaginaClickHandler, AddressOf MenuAnarAActivate)
        AddMenuItem(_menuAnarA, Me.SeguentPaginaToolStripMenuItem, AddressOf SeguentPaginaClickHandler, AddressOf MenuAnarAActivate)
        AddMenuItem(_menuAnarA, Me.UltimaPaginaToolStripMenuItem, AddressOf UltimaPaginaClickHandler, AddressOf MenuAnarAActivate)

        'Menu Ajuda
        _menuAjuda = _aplicacio.Menus.Create(Me.AjudaToolStripMenuItem.Text, String.Empty, Me.AjudaToolStripMenuItem, Me)
        _aplicacio.Menus.Add(_menuAjuda)


        AddMenuItem(_menuAjuda, Me.AjudaToolStripMenuItem, Nothing, Nothing)
        AddMenuItem(_menuAjuda, Me.MarcarCampsBuitsToolStripMenuItem, AddressOf MarcarCampsBuitsClickHandler, AddressOf MenuAjudaActivate)
        AddMenuItem(_menuAjuda, Me.MarcarValorsIncorrectesToolStripMenuItem, AddressOf MarcarValorsIncorrectesClickHandler, AddressOf MenuAjudaActivate)
        AddMenuItem(_menuAjuda, Me.AjudaCampsToolStripMenuItem, AddressOf AjudaCampsClickHandler, AddressOf MenuAjudaActivate)
        ' Unlike the other three Ajuda entries, this one is not hidden by CanviarBotonsEdicio when
        ' the application isn't modifiable. Its Enabled state follows the help text of the
        ' selected tree node.
        AddMenuItem(_menuAjuda, Me.AjudaEpigrafToolStripMenuItem, AddressOf AjudaEpigrafClickHandler, AddressOf MenuAjudaActivate)

    End Sub

    ''' <summary>
    ''' Pairs a ToolStripMenuItem with a new MenuItem in menu and returns the MenuItem. The MenuItem
    ''' copies the button's current Text and listens to OnChange and OnSelect, so business-side
    ''' changes reach the button. When supplied, the action handler goes on OnClick and the
    ''' MenuXActivate handler on the button's WinForms Click. Either handler may be Nothing, which
    ''' is how headings are registered without actions. The callers ignore the return value.
    ''' </summary>
    Private Function AddMenuItem(ByVal menu As Menu, ByVal menuButton As ToolStripMenuItem, ByVal itemClickHandler As MenuItemClickHandler, ByVal toolStripClickHandler As System.EventHandler) As MenuItem
        Dim item As New MenuItem(Me.Name, menuButton.Text, String.Empty, menuButton, Nothing)
        If itemClickHandler IsNot Nothing Then AddHandler item.OnClick, itemClickHandler
        If toolStripClickHandler IsNot Nothing Then AddHandler menuButton.Click, toolStripClickHandler

        ' Subscribed for every item, headings included, since the Canviar methods change the
        ' Enabled, Visible or Selected state of headings too.
        AddHandler item.OnChange, AddressOf MenuItemChangeHandler
        AddHandler item.OnSelect, AddressOf MenuItemSelectHandler

        menu.Items.Add(item)

        ' The two Tags link the pair both ways. UpdateMenuItem uses item.Tag to reach the button,
        ' and the FindByTag lookups throughout the class locate an item by the button stored here.
        ' Overwriting either Tag elsewhere would break both directions.
        item.Tag = menuButton
        menuButton.Tag = item

        Return item
    End Function

#End Region

#Region " Activacion de elementos del menu"

    ''' <summary>
    ''' Each of the seven MenuXActivate handlers is attached to the Click of one menu's entries. Its
    ''' only job is to pick the Base.Menu in which MenuNegociActivate looks for the clicked button.
    ''' </summary>
    Private Sub MenuFitxerActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuFitxer)
    End Sub

    Private Sub MenuImprimirActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuImprimir)
    End Sub

    Private Sub MenuEdicioActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuEdicio)
    End Sub

    Private Sub MenuVeureActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuVeure)
    End Sub

    Private Sub MenuQuestionariActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuQuestionari)
    End Sub

    Private Sub MenuAnarAActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuAnarA)
    End Sub

    Private Sub MenuAjudaActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        MenuNegociActivate(CType(sender, ToolStripMenuItem), _menuAjuda)
    End Sub

    ''' <summary>
    ''' Turns a WinForms click into a business click. The clicked button is located in menu through
    ''' the Tag link, and the button is handed to the MenuItem's Click as its source. The button
    ''' must belong to menu, which holds as long as each MenuXActivate passes the menu its entries
    ''' were added to.
    ''' </summary>
    Private Sub MenuNegociActivate(ByVal opcioMenu As ToolStripMenuItem, ByVal menu As Base.Menu)
        Dim item As MenuItem
        item = menu.Items.FindByTag(opcioMenu)
        item.Click(opcioMenu)
    End Sub

    ''' <summary>
    ''' Runs when a MenuItem reports a change. The StringArgs value, the name given to NotifyChange,
    ''' is not inspected: UpdateMenuItem always copies all four states, so a notification named
    ''' after one property still refreshes every property.
    ''' </summary>
    Private Sub MenuItemChangeHandler(ByVal item As ItemBase, ByVal s As StringArgs)
        If TypeOf item Is MenuItem Then
            UpdateMenuItem(CType(item, MenuItem))
        End If
    End Sub

    ''' <summary>
    ''' Copies the business item's state onto its button, found through item.Tag. Selected maps to
    ''' the check mark, so toggle entries such as the split modes or the field-marking options
    ''' appear checked.
    ''' </summary>
    Private Sub UpdateMenuItem(ByVal menuItem As MenuItem)
        Dim opcioMenu As ToolStripMenuItem
        opcioMenu = CType(menuItem.Tag, ToolStripMenuItem)
        opcioMenu.Text = menuItem.Text
        opcioMenu.Enabled = menuItem.Enabled
        opcioMenu.Visible = menuItem.Visible
        opcioMenu.Checked = menuItem.Selected
    End Sub

    ''' <summary>
    ''' Selection changes go through the same copy as other changes, which keeps the check mark in
    ''' step with Selected.
    ''' </summary>
    Private Sub MenuItemSelectHandler(ByVal item As ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is MenuItem Then
            UpdateMenuItem(CType(item, MenuItem))
        End If
    End Sub

    ''' <summary>
    ''' Subscribes to the outline tree's selection, show and close events and to the pages' show
    ''' event of the form that has just been selected, so the navigation, outline and help entries
    ''' follow that form. A Nothing form is ignored. AddHandler does not check for an existing
    ''' subscription, so each call needs a matching EliminaHandlersFormulari when the form is
    ''' deselected.
    ''' </summary>
    Private Sub AfegeixHandlersFormulari(ByVal formulari As Negocio.Formulari)
        If Not formulari Is Nothing Then
            AddHandler formulari.ArbreEpigrafs.OnSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
            AddHandler formulari.Pagines.OnItemShow, AddressOf Formularis_OnItemShow
            AddHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
            AddHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose

            ' Remembered so the handlers can still be removed on quit.
            _formulariMostrat = formulari
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AfegeixHandlersFormulari with the same method delegates. Delegates built with
    ''' AddressOf on the same method and instance compare equal, which is what lets RemoveHandler
    ''' match them.
    ''' </summary>
    Private Sub EliminaHandlersFormulari(ByVal formulari As Negocio.Formulari)
        If Not formulari Is Nothing Then
            RemoveHandler formulari.ArbreEpigrafs.OnSelectionChanged, AddressOf Formularis_OnItemCollectionSelectionChanged
            RemoveHandler formulari.Pagines.OnItemShow, AddressOf Formularis_OnItemShow
            RemoveHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
            RemoveHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose
        End If
    End Sub

    ''' <summary>
    ''' Subscribes to application-wide events: form and viewer selection, viewers being added or
    ''' removed, property changes, and quit. The matching removal happens only in Aplicacion_OnQuit.
    ''' </summary>
    Private Sub AfegeixHandlersAplicacio()

        AddHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
        AddHandler _aplicacio.VisorsPagines.OnItemSelect, AddressOf VisorsPagines_OnItemSelect
        AddHandler _aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf VisorsPagines_OnItemCollectionAdd
        AddHandler _aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf VisorsPagines_OnItemCollectionRemove
        AddHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange

        ' OnQuit is the one place where this class detaches itself from the application.
        AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
    End Sub

    ''' <summary>
    ''' Undoes AfegeixHandlersAplicacio event for event.
    ''' </summary>
    Private Sub EliminaHandlersAplicacio()

        RemoveHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
        RemoveHandler _aplicacio.VisorsPagines.OnItemSelect, AddressOf VisorsPagines_OnItemSelect
        RemoveHandler _aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf VisorsPagines_OnItemCollectionAdd
        RemoveHandler _aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf VisorsPagines_OnItemCollectionRemove
        RemoveHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange

        RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit
    End Sub

    ''' <summary>
    ''' Entry point for enabling the menu. Selecting a form enables its entries and subscribes to
    ''' its events; deselecting disables everything and unsubscribes. HabilitarBotonsMenu runs
    ''' first, so the initial state comes from the application's active form and page.
    ''' </summary>
    Private Sub Formularis_OnItemSelect(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.Formulari Then
            ' item.Selected decides both the enable state and whether the form's handlers are
            ' added or removed.
            HabilitarBotonsMenu(item.Selected)
            If item.Selected Then
                AfegeixHandlersFormulari(CType(item, Negocio.Formulari))
            Else
                EliminaHandlersFormulari(CType(item, Negocio.Formulari))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables (True) or disables (False) the whole menu. Enabling turns on the file and zoom
    ''' entries unconditionally and delegates the rest to the Canviar methods, which read the
    ''' current application state. Each change is published with NotifyChange. It dereferences
    ''' _aplicacio.ActiveFormulario without a check, so enabling expects an active form.
    ''' </summary>
    Private Sub HabilitarBotonsMenu(ByVal habilitar As Boolean)

        Dim item As MenuItem
        If habilitar Then
            item = _menuFitxer.Items.FindByTag(Me.ImprimirToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")

            item = _menuImprimir.Items.FindByTag(Me.ImpQuestionariToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")

            item = _menuImprimir.Items.FindByTag(Me.ImpQuestionariBlancToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")

            item = _menuFitxer.Items.FindByTag(Me.VistaPreviaToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")

            ' The edit entries depend on _aplicacio.Modificable, so they are not simply switched
            ' on here.
            CanviarBotonsEdicio()

            item = _menuVeure.Items.FindByTag(Me.AugmentarZoomToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")
            item = _menuVeure.Items.FindByTag(Me.DisminuirZoomToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")
            item = _menuVeure.Items.FindByTag(Me.AjustarAmpladaToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")
            item = _menuVeure.Items.FindByTag(Me.AjustarAlcadaToolStripMenuItem)
            item.Enabled = True
            item.NotifyChange("Enabled")

            ' Recomputes each state-dependent entry from the application's current page, viewers,
            ' outline tree, properties and active tree node.
            CanviarBotonsPagines(_aplicacio.ActivePagina)
            CanviarBotonsDividir()
            CanviarBotonsArbreEpigrafs(_aplicacio.ActiveFormulario.ArbreEpigrafs)
            CanviarBotoMarcarCampsBuits()
            CanviarBotoMarcarValorsIncorrectes()
            CanviarBotonsIncDec()
            CanviarBotoEliminarDecimals()
            CanviarBotoTooltips()
            ' The outline-help entry follows the node currently active in the form's navigation
            ' tree.
            CanviarBotoAjudaEpigraf(_aplicacio.ActiveFormulario.ActiveNodeArbreNavegacio)

        Else
            ' Disabling walks every menu in _aplicacio.Menus, not only the seven created here.
            Dim opcioMenu As Base.Menu
            For Each opcioMenu In _aplicacio.Menus
                ' For a non-modifiable application, the Edicio heading is hidden instead, and the
                ' items inside _menuEdicio are left untouched.
                If opcioMenu Is _menuEdicio AndAlso Not _aplicacio.Modificable Then
                    item = _menuEdicio.Items.FindByTag(Me.EdicioToolStripMenuItem)
                    item.Visible = False
                    item.NotifyChange("Visible")
                Else
                    For Each item In opcioMenu.Items
                        ' Items whose Tag is the same object as the menu's own Tag are left as
                        ' they are. All other items are disabled and announced.
                        If Not item.Tag Is opcioMenu.Tag Then
                            item.Enabled = False
                            item.NotifyChange("Enabled")
                        End If
                    Next
                End If

            Next
        End If

    End Sub

#End Region

#Region " Activacion de elementos del Arbre d'Epigrafs"

    ''' <summary>
    ''' Handles selection changes in the outline tree of the shown form. When the changed item is a
    ''' tree node, the outline-help entry is re-evaluated for that node. Events from other
    ''' collection or item types are ignored.
    ''' </summary>
    Private Sub Formularis_OnItemCollectionSelectionChanged(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
        If TypeOf collection Is Negocio.NodeArbreNavegacioCollection Then
            If TypeOf e.Item Is Negocio.NodeArbreNavegacio Then
                CanviarBotoAjudaEpigraf(CType(e.Item, Negocio.NodeArbreNavegacio))
            End If
        End If
    End Sub

    ''' <summary>
    ''' When a page of the shown form is displayed, the navigation entries are recomputed for that
    ''' page.
    ''' </summary>
    Private Sub Formularis_OnItemShow(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.Pagina Then
            Dim pag As Negocio.Pagina = CType(item, Negocio.Pagina)

            CanviarBotonsPagines(pag)
        End If
    End Sub

    ''' <summary>
    ''' Showing and closing the outline tree both end in CanviarBotonsArbreEpigrafs, which reads
    ''' arbre.Visible, so one method serves both events.
    ''' </summary>
    Private Sub ArbreEpigrafs_OnShow(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.ArbreEpigrafs Then
            CanviarBotonsArbreEpigrafs(CType(item, Negocio.ArbreEpigrafs))
        End If
    End Sub

    Private Sub ArbreEpigrafs_OnClose(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.ArbreEpigrafs Then
            CanviarBotonsArbreEpigrafs(CType(item, Negocio.ArbreEpigrafs))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the outline entry enabled, and checked exactly while the tree is visible. Enabled is
    ''' forced to True each time because HabilitarBotonsMenu(False) may have turned it off.
    ''' </summary>
    Private Sub CanviarBotonsArbreEpigrafs(ByVal arbre As Negocio.ArbreEpigrafs)
        Dim item As MenuItem


        item = _menuQuestionari.Items.FindByTag(Me.VeureEpigrafsToolStripMenuItem)
        item.Enabled = True
        item.Selected = arbre.Visible
        item.NotifyChange("Selected")
    End Sub

    ''' <summary>
    ''' Enables the navigation entries from the position of paginaVisible in the active form's
    ''' pages: Next and Last are off on the last page, and Previous and First are off on the first.
    ''' For example, with 5 pages, index 4 disables Next and Last and enables the other two, and
    ''' index 0 does the reverse. With a single page, index 0 is both first and last, so all four
    ''' are disabled. Nothing is done when there is no page or no active form.
    ''' </summary>
    Private Sub CanviarBotonsPagines(ByVal paginaVisible As Negocio.Pagina)
        If paginaVisible Is Nothing OrElse _aplicacio.ActiveFormulario Is Nothing Then Exit Sub

        Dim i As Integer = _aplicacio.ActiveFormulario.Pagines.IndexOf(paginaVisible)
        Dim itemMenuAnarA As MenuItem = _menuQuestionari.Items.FindByTag(Me.AnarAToolStripMenuItem)
        itemMenuAnarA.Enabled = True
        itemMenuAnarA.NotifyChange("Enabled")
        ' Enabled is set directly on the items here and published by the four NotifyChange calls
        ' at the end.
        If i = _aplicacio.ActiveFormulario.Pagines.Count - 1 Then
            _menuAnarA.Items.FindByTag(Me.SeguentPaginaToolStripMenuItem).Enabled = False
            _menuAnarA.Items.FindByTag(Me.UltimaPaginaToolStripMenuItem).Enabled = False
        Else
            _menuAnarA.Items.FindByTag(Me.SeguentPaginaToolStripMenuItem).Enabled = True
            _menuAnarA.Items.FindByTag(Me.UltimaPaginaToolStripMenuItem).Enabled = True
        End If
        If i = 0 Then
            _menuAnarA.Items.FindByTag(Me.AnteriorPaginaToolStripMenuItem).Enabled = False
            _menuAnarA.Items.FindByTag(Me.PrimeraPaginaToolStripMenuItem).Enabled = False
        Else
            _menuAnarA.Items.FindByTag(Me.AnteriorPaginaToolStripMenuItem).Enabled = True
            _menuAnarA.Items.FindByTag(Me.PrimeraPaginaToolStripMenuItem).Enabled = True
        End If
        ' Whatever name is passed, UpdateMenuItem copies all four states, so these calls publish
        ' the Enabled values set above.
        _menuAnarA.Items.FindByTag(Me.SeguentPaginaToolStripMenuItem).NotifyChange("")
        _menuAnarA.Items.FindByTag(Me.UltimaPaginaToolStripMenuItem).NotifyChange("")
        _menuAnarA.Items.FindByTag(Me.AnteriorPaginaToolStripMenuItem).NotifyChange("")
        _menuAnarA.Items.FindByTag(Me.PrimeraPaginaToolStripMenuItem).NotifyChange("")
    End Sub

    ''' <summary>
    ''' The split entries need at least one page viewer to be enabled. Each one is checked only when
    ''' there is more than one viewer and the application's split orientation matches it. For
    ''' example, 2 viewers with Horizontal orientation check only DividirHoritzontal, and a single
    ''' viewer leaves both unchecked whatever the orientation. With no viewers, Selected keeps its
    ''' previous value and only Enabled changes.
    ''' </summary>
    Private Sub CanviarBotonsDividir()
        Dim itemH As MenuItem = _menuQuestionari.Items.FindByTag(Me.DividirHoritzontalToolStripMenuItem)
        Dim itemV As MenuItem = _menuQuestionari.Items.FindByTag(Me.DividirVerticalToolStripMenuItem)
        If _aplicacio.VisorsPagines.Count = 0 Then
            itemH.Enabled = False
            itemV.Enabled = False
        Else
            itemH.Enabled = True
            itemV.Enabled = True
            itemH.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Negocio.Aplicacion.eOrientacioSplit.Horizontal
            itemV.Selected = _aplicacio.VisorsPagines.Count > 1 AndAlso _aplicacio.Propietats.OrientacioSplit = Negocio.Aplicacion.eOrientacioSplit.Vertical
        End If
        ' Although they are named Enabled, these notifications also carry the Selected values set
        ' above, since UpdateMenuItem copies every state.
        itemH.NotifyChange("Enabled")
        itemV.NotifyChange("Enabled")
    End Sub

    ''' <summary>
    ''' Shows both decimal entries only when MostrarIncDecDecimals is set, and bounds them by
    ''' NumDecimalsVisu. Decrement needs at least one decimal; increment needs fewer than
    ''' AccionsVisor.NUM_MAX_DECIMALS_VISU. For example, at 0 only increment is enabled, and at
    ''' NUM_MAX_DECIMALS_VISU only decrement is.
    ''' </summary>
    Private Sub CanviarBotonsIncDec()

        Dim item As MenuItem

        item = _menuQuestionari.Items.FindByTag(Me.DecrementarDecimalsToolStripMenuItem)
        item.Visible = _aplicacio.Propietats.MostrarIncDecDecimals
        item.Enabled = _aplicacio.Propietats.NumDecimalsVisu > 0
        item.NotifyChange("Enabled")

        item = _menuQuestionari.Items.FindByTag(Me.IncrementarDecimalsToolStripMenuItem)
        item.Visible = _aplicacio.Propietats.MostrarIncDecDecimals
        item.Enabled = _aplicacio.Propietats.NumDecimalsVisu < AccionsVisor.NUM_MAX_DECIMALS_VISU
        item.NotifyChange("Enabled")

    End Sub

    ''' <summary>
    ''' A toggle entry: always enabled, visible according to MostrarEliminarDecimalsNoSignificatius,
    ''' and checked while EliminarDecimalsNosignificatius is on.
    ''' </summary>
    Private Sub CanviarBotoEliminarDecimals()

        Dim item As MenuItem = _menuQuestionari.Items.FindByTag(Me.EliminarDecimalsToolStripMenuItem)
        item.Visible = _aplicacio.Propietats.MostrarEliminarDecimalsNoSignificatius
        item.Enabled = True
        item.Selected = _aplicacio.Propietats.EliminarDecimalsNosignificatius
        item.NotifyChange("Selected")

    End Sub

    ''' <summary>
    ''' The check mark mirrors the MarcarCampsBuits property. Visibility is left to
    ''' CanviarBotonsEdicio, so an entry hidden there stays hidden when this runs.
    ''' </summary>
    Private Sub CanviarBotoMarcarCampsBuits()

        Dim item As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarCampsBuitsToolStripMenuItem)
        item.Enabled = True
        item.Selected = _aplicacio.Propietats.MarcarCampsBuits
        item.NotifyChange("Selected")

    End Sub

    ''' <summary>
    ''' Same pattern as CanviarBotoMarcarCampsBuits, for the MarcarValorsIncorrectes property.
    ''' </summary>
    Private Sub CanviarBotoMarcarValorsIncorrectes()

        Dim item As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarValorsIncorrectesToolStripMenuItem)
        item.Enabled = True
        item.Selected = _aplicacio.Propietats.MarcarValorsIncorrectes
        item.NotifyChange("Selected")

    End Sub

    ''' <summary>
    ''' Same pattern for the field-help entry, which is checked while MostrarTooltips is on.
    ''' </summary>
    Private Sub CanviarBotoTooltips()

        Dim item As MenuItem = _menuAjuda.Items.FindByTag(Me.AjudaCampsToolStripMenuItem)
        item.Enabled = True
        item.Selected = _aplicacio.Propietats.MostrarTooltips
        item.NotifyChange("Selected")

    End Sub

    ''' <summary>
    ''' Enables the outline-help entry only when the node has help text. A Nothing or unselected
    ''' node changes nothing, so a node losing its selection leaves the entry as it was.
    ''' </summary>
    Private Sub CanviarBotoAjudaEpigraf(ByVal n As NodeArbreNavegacio)
        If n IsNot Nothing AndAlso n.Selected Then
            Dim item As MenuItem = _menuAjuda.Items.FindByTag(Me.AjudaEpigrafToolStripMenuItem)
            ' An empty Ajuda string disables the entry, and any text enables it.
            item.Enabled = n.Ajuda.Length > 0
            item.NotifyChange("Enabled")
        End If
    End Sub

    ''' <summary>
    ''' Applies the Modificable flag. A modifiable application shows the Edicio heading, enables
    ''' cut, copy and paste, and shows the empty-field, wrong-value and field-help entries.
    ''' Otherwise the heading and those three help entries are hidden, and the cut, copy and paste
    ''' items keep their state under the hidden heading.
    ''' </summary>
    Private Sub CanviarBotonsEdicio()
        If _aplicacio.Modificable Then
            Dim itemEdicio As MenuItem = _menuEdicio.Items.FindByTag(Me.EdicioToolStripMenuItem)
            itemEdicio.Visible = True
            itemEdicio.NotifyChange("Visible")
            Dim itemTallar As MenuItem = _menuEdicio.Items.FindByTag(Me.TallarToolStripMenuItem)
            itemTallar.Enabled = True
            itemTallar.NotifyChange("Enabled")
            Dim itemCopiar As MenuItem = _menuEdicio.Items.FindByTag(Me.CopiarToolStripMenuItem)
            itemCopiar.Enabled = True
            itemCopiar.NotifyChange("Enabled")
            Dim itemEnganxar As MenuItem = _menuEdicio.Items.FindByTag(Me.EnganxarToolStripMenuItem)
            itemEnganxar.Enabled = True
            itemEnganxar.NotifyChange("Enabled")

            Dim itemMarcarCampsBuits As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarCampsBuitsToolStripMenuItem)
            itemMarcarCampsBuits.Visible = True
            itemMarcarCampsBuits.NotifyChange("Visible")
            Dim itemMarcarValorsIncorrectes As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarValorsIncorrectesToolStripMenuItem)
            itemMarcarValorsIncorrectes.Visible = True
            itemMarcarValorsIncorrectes.NotifyChange("Visible")
            Dim itemAjudaCamps As MenuItem = _menuAjuda.Items.FindByTag(Me.AjudaCampsToolStripMenuItem)
            itemAjudaCamps.Visible = True
            itemAjudaCamps.NotifyChange("Visible")
        Else
            Dim itemEdicio As MenuItem = _menuEdicio.Items.FindByTag(Me.EdicioToolStripMenuItem)
            itemEdicio.Visible = False
            itemEdicio.NotifyChange("Visible")
            Dim itemMarcarCampsBuits As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarCampsBuitsToolStripMenuItem)
            itemMarcarCampsBuits.Visible = False
            itemMarcarCampsBuits.NotifyChange("Visible")
            Dim itemMarcarValorsIncorrectes As MenuItem = _menuAjuda.Items.FindByTag(Me.MarcarValorsIncorrectesToolStripMenuItem)
            itemMarcarValorsIncorrectes.Visible = False
            itemMarcarValorsIncorrectes.NotifyChange("Visible")
            Dim itemAjudaCamps As MenuItem = _menuAjuda.Items.FindByTag(Me.AjudaCampsToolStripMenuItem)
            itemAjudaCamps.Visible = False
            itemAjudaCamps.NotifyChange("Visible")
        End If
    End Sub

#End Region

#Region " Seguimiento visores"


    ''' <summary>
    ''' When a page viewer becomes selected, navigation follows the page it shows. Deselections and
    ''' viewers without a page are ignored, so the entries keep their previous state in those cases.
    ''' </summary>
    Private Sub VisorsPagines_OnItemSelect(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.VisorPagina Then
            Dim viz As Negocio.VisorPagina = CType(item, Negocio.VisorPagina)
            If viz.Selected AndAlso Not viz.Pagina Is Nothing Then
                CanviarBotonsPagines(viz.Pagina)
            End If
        End If
    End Sub

    Private Sub VisorsPagines_OnSelectionChanged(ByVal collection As alviLia.Visor.Base.CollectionBase, ByVal e As alviLia.Visor.Base.ItemEventArgs)
        If TypeOf collection Is Negocio.VisorPaginaCollection AndAlso _
        TypeOf e.Item Is Negocio.VisorPagina AndAlso CType(e.Item, Negocio.VisorPagina).Selected AndAlso _
        Not _aplicacio.ActiveFormulario Is Nothing Then
            CanviarBotonsPagines(_aplicacio.ActiveFormulario.ActivePagina)
        End If
    End Sub

    ''' <summary>
    ''' Adding a viewer changes VisorsPagines.Count, which decides whether the split entries are
    ''' enabled and checked. For example, going from 1 to 2 viewers can put the check mark on the
    ''' current orientation.
    ''' </summary>
    Private Sub VisorsPagines_OnItemCollectionAdd(ByVal collection As alviLia.Visor.Base.CollectionBase, ByVal e As alviLia.Visor.Base.ItemEventArgs)
        If TypeOf collection Is Negocio.VisorPaginaCollection Then
            CanviarBotonsDividir()
        End If
    End Sub

    ''' <summary>
    ''' Removing a viewer can drop the count to 1, which clears both check marks, or to 0, which
    ''' disables both entries.
    ''' </summary>
    Private Sub VisorsPagines_OnItemCollectionRemove(ByVal collection As alviLia.Visor.Base.CollectionBase, ByVal e As alviLia.Visor.Base.ItemEventArgs)
        If TypeOf collection Is Negocio.VisorPaginaCollection Then
            CanviarBotonsDividir()
        End If
    End Sub

#End Region

#Region " Propietats Aplicación "
    ''' <summary>
    ''' The event carries only the Propietats item, not the name of the changed property, so every
    ''' property-dependent entry is recomputed on each change: split, decimals, empty fields, wrong
    ''' values and tooltips.
    ''' </summary>
    Private Sub Propietats_OnChange(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
        If TypeOf item Is Negocio.Propietats Then
            CanviarBotonsDividir()
            CanviarBotoMarcarCampsBuits()
            CanviarBotonsIncDec()
            CanviarBotoEliminarDecimals()
            CanviarBotoMarcarValorsIncorrectes()
            CanviarBotoTooltips()
        End If
    End Sub
#End Region

#Region "Acciones Menu"
    ''' <summary>
    ''' Action handlers run through the MenuItem's OnClick. The print and preview handlers pass
    ''' their source argument on unchanged; the remaining handlers ignore both arguments, except
    ''' AjudaEpigrafClickHandler, which passes Me.
    ''' </summary>
    Private Sub VistaPreviaClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.VistaPrevia(source)
    End Sub

    Private Sub ImpQuestionariClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.ImprimirAmbDialeg(source)
    End Sub

    Private Sub ImpQuestionariBlancClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.ImprimirQuestionariBlanc(source)
    End Sub

    Private Sub TallarClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.Tallar()
    End Sub
    Private Sub CopiarClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.Copiar()
    End Sub
    Private Sub EnganxarClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.Enganxar()
    End Sub
    Private Sub AugmentarZoomClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.FerZoomAmpliar()
    End Sub
    Private Sub DisminuirZoomClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.FerZoomReduir()
    End Sub
    Private Sub AugmentarRegioZoomClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.FerZoomRegio()
    End Sub
    Private Sub AjustarAmpladaZoomClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.FerZoomAmplada()
    End Sub
    Private Sub AjustarAlcadaZoomClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.FerZoomAlcada()
    End Sub
    ''' <summary>
    ''' This handler does not touch the check mark. CanviarBotonsArbreEpigrafs sets it from the
    ''' tree's OnShow and OnClose events.
    ''' </summary>
    Private Sub VeureEpigrafsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarVisibilitatArbreEpigrafs()
    End Sub
    Private Sub DividirHoritzontalClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarDividirHoritzontal()
    End Sub
    Private Sub DividirVerticalClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarDividirVertical()
    End Sub
    ''' <summary>
    ''' The decimal handlers do not update their own entries. CanviarBotonsIncDec re-bounds both
    ''' entries whenever the properties report a change.
    ''' </summary>
    Private Sub DecrementarDecimalsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.DecrementarNumDecimals()
    End Sub
    Private Sub IncrementarDecimalsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.IncrementarNumDecimals()
    End Sub
    Private Sub EliminarDecimalsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarEliminarDecimalsNosignificatius()
    End Sub
    Private Sub PrimeraPaginaClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.PrimeraPagina()
    End Sub
    Private Sub AnteriorPaginaClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.AnteriorPagina()
    End Sub
    Private Sub SeguentPaginaClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.SeguentPagina()
    End Sub
    Private Sub UltimaPaginaClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.UltimaPagina()
    End Sub
    Private Sub MarcarCampsBuitsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarMarcarCampsBuits()
    End Sub
    Private Sub MarcarValorsIncorrectesClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarMarcarValorsIncorrectes()
    End Sub
    Private Sub AjudaCampsClickHandler(ByVal item As MenuItem, ByVal source As Object)
        _accionsVisor.CanviarMostrarTooltips()
    End Sub
    Private Sub AjudaEpigrafClickHandler(ByVal item As MenuItem, ByVal source As Object)
        ' Passes the menu strip itself rather than the click source.
        _accionsVisor.MostraAjudaNodeArbreNavegacio(Me)
    End Sub

#End Region
    ''' <summary>
    ''' On quit, detaches from the last shown form first and then from the application, so the strip
    ''' stops reacting to their events.
    ''' </summary>
    Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As System.EventArgs)
        EliminaHandlersFormulari(Me._formulariMostrat)
        EliminaHandlersAplicacio()
    End Sub
End Class
