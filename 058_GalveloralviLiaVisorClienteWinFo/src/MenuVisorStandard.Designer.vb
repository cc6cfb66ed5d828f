Partial Class MenuVisorStandard
    Inherits System.Windows.Forms.MenuStrip

    Friend WithEvents FitxerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuestionariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VeureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TallarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnganxarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AugmentarZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisminuirZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjustarAmpladaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjustarAlcadaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpQuestionariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpQuestionariBlancToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistaPreviaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnarAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrimeraPaginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnteriorPaginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeguentPaginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltimaPaginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VeureEpigrafsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DividirHoritzontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DividirVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarcarCampsBuitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaCampsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjudaEpigrafToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdicioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarcarValorsIncorrectesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncrementarDecimalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecrementarDecimalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarDecimalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
