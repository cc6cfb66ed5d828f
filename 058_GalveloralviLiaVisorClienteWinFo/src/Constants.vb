''' <summary>
''' Collects, as string constants, control names in the WinForms designer style: the cMenu entries
''' end in ToolStripMenuItem, and the cToolbar entries are btn names, one lbl name and five
''' ToolStripSeparator names. Each constant pairs an action of the viewer, such as printing,
''' clipboard, zoom, page moves, decimals or marking empty fields, with one such name, and several
''' actions have both a menu and a toolbar entry. Because every member is Const, each value is
''' substituted into calling code at compile time, so changing one only reaches callers that are
''' recompiled.
''' </summary>
Public Class Constants

    Public Const cMenuFitxer As String = "FitxerToolStripMenuItem"
    Public Const cMenuImprimir As String = "ImprimirToolStripMenuItem"
    Public Const cMenuImprimirQuestionari As String = "ImpQuestionariToolStripMenuItem"
    Public Const cMenuImprimirQuestionariBlanc As String = "ImpQuestionariBlancToolStripMenuItem"
    Public Const cMenuVistaPrevia As String = "VistaPreviaToolStripMenuItem"
    Public Const cMenuEdicio As String = "EdicioToolStripMenuItem"
    Public Const cMenuTallar As String = "TallarToolStripMenuItem"
    Public Const cMenuCopiar As String = "CopiarToolStripMenuItem"
    Public Const cMenuEnganxar As String = "EnganxarToolStripMenuItem"
    Public Const cMenuVeure As String = "VeureToolStripMenuItem"
    Public Const cMenuAugmentarZoom As String = "AugmentarZoomToolStripMenuItem"
    Public Const cMenuDisminuirZoom As String = "DisminuirZoomToolStripMenuItem"
    Public Const cMenuAjustarAmplada As String = "AjustarAmpladaToolStripMenuItem"
    Public Const cMenuAjustarAlcada As String = "AjustarAlcadaToolStripMenuItem"
    Public Const cMenuQuestionari As String = "QuestionariToolStripMenuItem"
    Public Const cMenuAnarA As String = "AnarAToolStripMenuItem"
    Public Const cMenuPrimeraPagina As String = "PrimeraPaginaToolStripMenuItem"
    Public Const cMenuAnteriorPagina As String = "AnteriorPaginaToolStripMenuItem"
    Public Const cMenuSeguentPagina As String = "SeguentPaginaToolStripMenuItem"
    Public Const cMenuUltimaPagina As String = "UltimaPaginaToolStripMenuItem"
    Public Const cMenuVeureEpigrafs As String = "VeureEpigrafsToolStripMenuItem"
    Public Const cMenuAjuda As String = "AjudaToolStripMenuItem"
    Public Const cMenuDividirHoritzontal As String = "DividirHoritzontalToolStripMenuItem"
    Public Const cMenuDividirVertical As String = "DividirVerticalToolStripMenuItem"
    Public Const cMenuMarcarCampsBuits As String = "MarcarCampsBuitsCampsToolStripMenuItem"
    Public Const cMenuMarcarValorsIncorrectes As String = "MarcarValorsIncorrectesToolStripMenuItem"
    Public Const cMenuAjudaCamps As String = "AjudaCampsToolStripMenuItem"
    Public Const cMenuAjudaEpigraf As String = "AjudaEpigrafToolStripMenuItem"
    Public Const cMenuDecNumDecimals As String = "DecNumDecimalsToolStripMenuItem"
    Public Const cMenuIncNumDecimals As String = "IncNumDecimalsToolStripMenuItem"
    Public Const cMenuEliminarDecimals As String = "EliminarDecimalsToolStripMenuItem"
    Public Const cToolbarImprimir As String = "btnImprimir"
    Public Const cToolbarImprimirVistaPrevia As String = "btnImprimirVistaPrevia"
    Public Const cToolbarTallar As String = "btnTallar"
    Public Const cToolbarCopiar As String = "btnCopiar"
    Public Const cToolbarEnganxar As String = "btnEnganxar"
    Public Const cToolbarApropar As String = "btnApropar"
    Public Const cToolbarAllunyar As String = "btnAllunyar"
    Public Const cToolbarAjustarAmplada As String = "btnAjustarAmplada"
    Public Const cToolbarAjustarAlcada As String = "btnAjustarAlcada"
    Public Const cToolbarPagPrimera As String = "btnPagPrimera"
    Public Const cToolbarPagAnterior As String = "btnPagAnterior"
    Public Const cToolbarPagSeguent As String = "btnPagSeguent"
    Public Const cToolbarPagUltima As String = "btnPagUltima"
    Public Const cToolbarCalculadora As String = "btnCalculadora"
    Public Const cToolbarDecNumDecimals As String = "btnDecNumDecimals"
    Public Const cToolbarNumDecimals As String = "lblNumDecimals"
    Public Const cToolbarIncNumDecimals As String = "btnIncNumDecimals"
    Public Const cToolbarEliminarDecimals As String = "btnEliminarDecimals"
    Public Const cToolbarArbre As String = "btnArbre"
    Public Const cToolbarDividirHoritzontal As String = "btnDividirHoritzontal"
    Public Const cToolbarDividirVertical As String = "btnDividirVertical"
    Public Const cToolbarMarcarCampsBuits As String = "btnMarcarCampsBuits"
    Public Const cToolbarMarcarValorsIncorrectes As String = "btnMarcarValorsIncorrectes"
    Public Const cToolbarTooltips As String = "btnToolTips"
    Public Const cToolbarAjudaEpigraf As String = "btnAjudaEpigraf"
    Public Const cToolbarSeparador1 As String = "ToolStripSeparator1"
    Public Const cToolbarSeparador2 As String = "ToolStripSeparator2"
    Public Const cToolbarSeparador3 As String = "ToolStripSeparator3"
    Public Const cToolbarSeparador4 As String = "ToolStripSeparator4"
    Public Const cToolbarSeparador5 As String = "ToolStripSeparator5"

End Class
