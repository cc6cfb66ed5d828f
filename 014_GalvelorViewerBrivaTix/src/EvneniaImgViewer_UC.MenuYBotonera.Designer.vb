Partial Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MnuEvneniaViewer As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCrop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewZoomWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFlip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageRotate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFitBest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFitHeight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFitWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFitNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFitStretch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFlipVt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageFlipHz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageRotate90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageRotate180 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageRotate270 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsAdViewerUC As System.Windows.Forms.ToolStrip
    Friend WithEvents pnImage As System.Windows.Forms.Panel
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintnotPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPlugins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPrimera As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAnterior As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscboSelImg As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbSiguiente As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUltima As System.Windows.Forms.ToolStripButton
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tsbPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton

    Friend WithEvents tsbTifAnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbTifPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbBest As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHeight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbWidth As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNormal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbStretch As System.Windows.Forms.ToolStripButton
End Class
