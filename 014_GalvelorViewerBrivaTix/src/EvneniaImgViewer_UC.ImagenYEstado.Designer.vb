Partial Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tsbRotate90 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRotate180 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRotate1270 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHorizontal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbVertical As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStripIMG As System.Windows.Forms.StatusStrip
    Friend WithEvents tsStatusLabelIMG As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsProgresBarIMG As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tsbUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeepZoomToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewKeepZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImageKeepFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageKeepFlip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageKeepRotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditPan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuMejoraImg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuBicubic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuBilinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tscboNumTh As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscboSelTif As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbZoomQ1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomQ2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomQ3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbZoomQ4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbThumbnail As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscboSelNomImg As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Cmnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmnuCopiar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmnuSubstituir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
End Class
