Partial Class ToolBarVisorStandard
    Inherits System.Windows.Forms.ToolStrip

    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImprimirVistaPrevia As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnTallar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCopiar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEnganxar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnApropar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAllunyar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAjustarAmplada As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAjustarAlcada As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPagPrimera As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPagAnterior As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPagSeguent As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPagUltima As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnArbre As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDividirHoritzontal As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDividirVertical As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMarcarCampsBuits As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMarcarValorsIncorrectes As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnToolTips As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAjudaEpigraf As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnIncNumDecimals As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblNumDecimals As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnDecNumDecimals As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminarDecimals As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCaluladora As System.Windows.Forms.ToolStripButton
End Class
