Partial Class EvneniaImgViewer_UC
    Inherits System.Windows.Forms.UserControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EvneniaImgViewer_UC))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.StatusStripIMG = New System.Windows.Forms.StatusStrip
        Me.tsStatusLabelIMG = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsProgresBarIMG = New System.Windows.Forms.ToolStripProgressBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.UsrPanelScroll1 = New Galvelor.Viewer.LorvaLio.usrPanelScroll
        Me.pnImage = New System.Windows.Forms.Panel
        Me.pbImage = New System.Windows.Forms.PictureBox
        Me.MnuEvneniaViewer = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintnotPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCrop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditPan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.KeepZoomToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewKeepZoom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFitBest = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFitHeight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFitWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFitNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFitStretch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFlip = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFlipVt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageFlipHz = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageRotate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageRotate90 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageRotate180 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageRotate270 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuImageKeepFit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageKeepFlip = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImageKeepRotation = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuMejoraImg = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuBicubic = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuBilinear = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuLow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWZoom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPlugins = New System.Windows.Forms.ToolStripMenuItem
        Me.tsAdViewerUC = New System.Windows.Forms.ToolStrip
        Me.tsbThumbnail = New System.Windows.Forms.ToolStripButton
        Me.tscboNumTh = New System.Windows.Forms.ToolStripComboBox
        Me.tsbCopy = New System.Windows.Forms.ToolStripButton
        Me.tsbPrintPreview = New System.Windows.Forms.ToolStripButton
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton
        Me.tsbPrimera = New System.Windows.Forms.ToolStripButton
        Me.tsbAnterior = New System.Windows.Forms.ToolStripButton
        Me.tscboSelImg = New System.Windows.Forms.ToolStripComboBox
        Me.tscboSelNomImg = New System.Windows.Forms.ToolStripComboBox
        Me.tsbSiguiente = New System.Windows.Forms.ToolStripButton
        Me.tsbUltima = New System.Windows.Forms.ToolStripButton
        Me.tsbUndo = New System.Windows.Forms.ToolStripButton
        Me.tsbRedo = New System.Windows.Forms.ToolStripButton
        Me.tsbTifAnt = New System.Windows.Forms.ToolStripButton
        Me.tscboSelTif = New System.Windows.Forms.ToolStripComboBox
        Me.tsbTifPost = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomIn = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomOut = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomWindow = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomQ1 = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomQ4 = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomQ2 = New System.Windows.Forms.ToolStripButton
        Me.tsbZoomQ3 = New System.Windows.Forms.ToolStripButton
        Me.tsbBest = New System.Windows.Forms.ToolStripButton
        Me.tsbHeight = New System.Windows.Forms.ToolStripButton
        Me.tsbWidth = New System.Windows.Forms.ToolStripButton
        Me.tsbNormal = New System.Windows.Forms.ToolStripButton
        Me.tsbStretch = New System.Windows.Forms.ToolStripButton
        Me.tsbRotate90 = New System.Windows.Forms.ToolStripButton
        Me.tsbRotate180 = New System.Windows.Forms.ToolStripButton
        Me.tsbRotate1270 = New System.Windows.Forms.ToolStripButton
        Me.tsbHorizontal = New System.Windows.Forms.ToolStripButton
        Me.tsbVertical = New System.Windows.Forms.ToolStripButton
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.Cmnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmnuCopiar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmnuSubstituir = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStripIMG.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnImage.SuspendLayout()
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuEvneniaViewer.SuspendLayout()
        Me.tsAdViewerUC.SuspendLayout()
        Me.Cmnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.StatusStripIMG)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(741, 315)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(741, 364)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MnuEvneniaViewer)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tsAdViewerUC)
        '
        'StatusStripIMG
        '
        Me.StatusStripIMG.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatusLabelIMG, Me.tsProgresBarIMG})
        Me.StatusStripIMG.Location = New System.Drawing.Point(0, 293)
        Me.StatusStripIMG.Name = "StatusStripIMG"
        Me.StatusStripIMG.Size = New System.Drawing.Size(741, 22)
        Me.StatusStripIMG.TabIndex = 1
        Me.StatusStripIMG.Text = "StatusStrip1"
        '
        'tsStatusLabelIMG
        '
        Me.tsStatusLabelIMG.Name = "tsStatusLabelIMG"
        Me.tsStatusLabelIMG.Size = New System.Drawing.Size(111, 17)
        Me.tsStatusLabelIMG.Text = "ToolStripStatusLabel1"
        Me.tsStatusLabelIMG.Visible = False
        '
        'tsProgresBarIMG
        '
        Me.tsProgresBarIMG.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsProgresBarIMG.Name = "tsProgresBarIMG"
        Me.tsProgresBarIMG.Size = New System.Drawing.Size(100, 16)
        Me.tsProgresBarIMG.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UsrPanelScroll1)
        Me.SplitContainer1.Panel1Collapsed = True
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnImage)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(741, 290)
        Me.SplitContainer1.SplitterDistance = 84
        Me.SplitContainer1.TabIndex = 2
        '
        'UsrPanelScroll1
        '
        Me.UsrPanelScroll1.AutoScroll = True
        Me.UsrPanelScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.UsrPanelScroll1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrPanelScroll1.Location = New System.Drawing.Point(0, 0)
        Me.UsrPanelScroll1.Name = "UsrPanelScroll1"
        Me.UsrPanelScroll1.Size = New System.Drawing.Size(84, 100)
        Me.UsrPanelScroll1.TabIndex = 0
        '
        'pnImage
        '
        Me.pnImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnImage.AutoScroll = True
        Me.pnImage.Controls.Add(Me.pbImage)
        Me.pnImage.Location = New System.Drawing.Point(0, 3)
        Me.pnImage.Name = "pnImage"
        Me.pnImage.Size = New System.Drawing.Size(738, 287)
        Me.pnImage.TabIndex = 1
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(3, 0)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(732, 287)
        Me.pbImage.TabIndex = 0
        Me.pbImage.TabStop = False
        '
        'MnuEvneniaViewer
        '
        Me.MnuEvneniaViewer.Dock = System.Windows.Forms.DockStyle.None
        Me.MnuEvneniaViewer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuImage, Me.mnuWindow, Me.mnuPlugins})
        Me.MnuEvneniaViewer.Location = New System.Drawing.Point(0, 0)
        Me.MnuEvneniaViewer.Name = "MnuEvneniaViewer"
        Me.MnuEvneniaViewer.Size = New System.Drawing.Size(741, 24)
        Me.MnuEvneniaViewer.TabIndex = 0
        Me.MnuEvneniaViewer.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilePrint})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrintPreview, Me.mnuPrintnotPreview})
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(107, 22)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Size = New System.Drawing.Size(148, 22)
        Me.mnuPrintPreview.Text = "Print Preview"
        '
        'mnuPrintnotPreview
        '
        Me.mnuPrintnotPreview.Name = "mnuPrintnotPreview"
        Me.mnuPrintnotPreview.Size = New System.Drawing.Size(148, 22)
        Me.mnuPrintnotPreview.Text = "Print"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditCrop, Me.mnuEditCopy, Me.ToolStripSeparator4, Me.mnuEditPan, Me.mnuEditNone})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditCrop
        '
        Me.mnuEditCrop.Name = "mnuEditCrop"
        Me.mnuEditCrop.Size = New System.Drawing.Size(211, 22)
        Me.mnuEditCrop.Text = "&Crop"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.Size = New System.Drawing.Size(211, 22)
        Me.mnuEditCopy.Text = "Copy"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(208, 6)
        '
        'mnuEditPan
        '
        Me.mnuEditPan.Checked = True
        Me.mnuEditPan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuEditPan.Name = "mnuEditPan"
        Me.mnuEditPan.Size = New System.Drawing.Size(211, 22)
        Me.mnuEditPan.Text = "Modo mover selección"
        '
        'mnuEditNone
        '
        Me.mnuEditNone.Name = "mnuEditNone"
        Me.mnuEditNone.Size = New System.Drawing.Size(211, 22)
        Me.mnuEditNone.Text = "Modo selección rectángulo"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewZoomIn, Me.mnuViewZoomOut, Me.mnuViewZoomWindow, Me.KeepZoomToolStripMenuItem, Me.mnuViewKeepZoom})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "View"
        '
        'mnuViewZoomIn
        '
        Me.mnuViewZoomIn.Image = CType(resources.GetObject("mnuViewZoomIn.Image"), System.Drawing.Image)
        Me.mnuViewZoomIn.Name = "mnuViewZoomIn"
        Me.mnuViewZoomIn.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewZoomIn.Text = "Zoom &in"
        '
        'mnuViewZoomOut
        '
        Me.mnuViewZoomOut.Image = CType(resources.GetObject("mnuViewZoomOut.Image"), System.Drawing.Image)
        Me.mnuViewZoomOut.Name = "mnuViewZoomOut"
        Me.mnuViewZoomOut.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewZoomOut.Text = "Zoom &out"
        '
        'mnuViewZoomWindow
        '
        Me.mnuViewZoomWindow.Image = CType(resources.GetObject("mnuViewZoomWindow.Image"), System.Drawing.Image)
        Me.mnuViewZoomWindow.Name = "mnuViewZoomWindow"
        Me.mnuViewZoomWindow.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewZoomWindow.Text = "Zoom to &window"
        '
        'KeepZoomToolStripMenuItem
        '
        Me.KeepZoomToolStripMenuItem.Name = "KeepZoomToolStripMenuItem"
        Me.KeepZoomToolStripMenuItem.Size = New System.Drawing.Size(160, 6)
        '
        'mnuViewKeepZoom
        '
        Me.mnuViewKeepZoom.Checked = True
        Me.mnuViewKeepZoom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewKeepZoom.Name = "mnuViewKeepZoom"
        Me.mnuViewKeepZoom.Size = New System.Drawing.Size(163, 22)
        Me.mnuViewKeepZoom.Text = "Keep zoom"
        Me.mnuViewKeepZoom.Visible = False
        '
        'mnuImage
        '
        Me.mnuImage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImageFit, Me.mnuImageFlip, Me.mnuImageRotate, Me.ToolStripSeparator2, Me.mnuImageKeepFit, Me.mnuImageKeepFlip, Me.mnuImageKeepRotation, Me.ToolStripMenuItem1, Me.MnuMejoraImg})
        Me.mnuImage.Name = "mnuImage"
        Me.mnuImage.Size = New System.Drawing.Size(49, 20)
        Me.mnuImage.Text = "&Image"
        '
        'mnuImageFit
        '
        Me.mnuImageFit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImageFitBest, Me.mnuImageFitHeight, Me.mnuImageFitWidth, Me.mnuImageFitNormal, Me.mnuImageFitStretch})
        Me.mnuImageFit.Name = "mnuImageFit"
        Me.mnuImageFit.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageFit.Text = "&Fit"
        '
        'mnuImageFitBest
        '
        Me.mnuImageFitBest.Image = CType(resources.GetObject("mnuImageFitBest.Image"), System.Drawing.Image)
        Me.mnuImageFitBest.Name = "mnuImageFitBest"
        Me.mnuImageFitBest.Size = New System.Drawing.Size(120, 22)
        Me.mnuImageFitBest.Text = "&Best"
        '
        'mnuImageFitHeight
        '
        Me.mnuImageFitHeight.Image = CType(resources.GetObject("mnuImageFitHeight.Image"), System.Drawing.Image)
        Me.mnuImageFitHeight.Name = "mnuImageFitHeight"
        Me.mnuImageFitHeight.Size = New System.Drawing.Size(120, 22)
        Me.mnuImageFitHeight.Text = "&Height"
        '
        'mnuImageFitWidth
        '
        Me.mnuImageFitWidth.Image = CType(resources.GetObject("mnuImageFitWidth.Image"), System.Drawing.Image)
        Me.mnuImageFitWidth.Name = "mnuImageFitWidth"
        Me.mnuImageFitWidth.Size = New System.Drawing.Size(120, 22)
        Me.mnuImageFitWidth.Text = "&Width"
        '
        'mnuImageFitNormal
        '
        Me.mnuImageFitNormal.Name = "mnuImageFitNormal"
        Me.mnuImageFitNormal.Size = New System.Drawing.Size(120, 22)
        Me.mnuImageFitNormal.Text = "&Normal"
        '
        'mnuImageFitStretch
        '
        Me.mnuImageFitStretch.Name = "mnuImageFitStretch"
        Me.mnuImageFitStretch.Size = New System.Drawing.Size(120, 22)
        Me.mnuImageFitStretch.Text = "&Stretch"
        '
        'mnuImageFlip
        '
        Me.mnuImageFlip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImageFlipVt, Me.mnuImageFlipHz})
        Me.mnuImageFlip.Name = "mnuImageFlip"
        Me.mnuImageFlip.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageFlip.Text = "F&lip"
        '
        'mnuImageFlipVt
        '
        Me.mnuImageFlipVt.Image = CType(resources.GetObject("mnuImageFlipVt.Image"), System.Drawing.Image)
        Me.mnuImageFlipVt.Name = "mnuImageFlipVt"
        Me.mnuImageFlipVt.Size = New System.Drawing.Size(97, 22)
        Me.mnuImageFlipVt.Text = "Vt"
        '
        'mnuImageFlipHz
        '
        Me.mnuImageFlipHz.Image = CType(resources.GetObject("mnuImageFlipHz.Image"), System.Drawing.Image)
        Me.mnuImageFlipHz.Name = "mnuImageFlipHz"
        Me.mnuImageFlipHz.Size = New System.Drawing.Size(97, 22)
        Me.mnuImageFlipHz.Text = "Hz"
        '
        'mnuImageRotate
        '
        Me.mnuImageRotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImageRotate90, Me.mnuImageRotate180, Me.mnuImageRotate270})
        Me.mnuImageRotate.Name = "mnuImageRotate"
        Me.mnuImageRotate.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageRotate.Text = "&Rotate"
        '
        'mnuImageRotate90
        '
        Me.mnuImageRotate90.Image = CType(resources.GetObject("mnuImageRotate90.Image"), System.Drawing.Image)
        Me.mnuImageRotate90.Name = "mnuImageRotate90"
        Me.mnuImageRotate90.Size = New System.Drawing.Size(108, 22)
        Me.mnuImageRotate90.Text = "90º"
        '
        'mnuImageRotate180
        '
        Me.mnuImageRotate180.Image = CType(resources.GetObject("mnuImageRotate180.Image"), System.Drawing.Image)
        Me.mnuImageRotate180.Name = "mnuImageRotate180"
        Me.mnuImageRotate180.Size = New System.Drawing.Size(108, 22)
        Me.mnuImageRotate180.Text = "180º"
        '
        'mnuImageRotate270
        '
        Me.mnuImageRotate270.Image = CType(resources.GetObject("mnuImageRotate270.Image"), System.Drawing.Image)
        Me.mnuImageRotate270.Name = "mnuImageRotate270"
        Me.mnuImageRotate270.Size = New System.Drawing.Size(108, 22)
        Me.mnuImageRotate270.Text = "270º"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(150, 6)
        '
        'mnuImageKeepFit
        '
        Me.mnuImageKeepFit.Checked = True
        Me.mnuImageKeepFit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuImageKeepFit.Name = "mnuImageKeepFit"
        Me.mnuImageKeepFit.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageKeepFit.Text = "Keep Fit"
        '
        'mnuImageKeepFlip
        '
        Me.mnuImageKeepFlip.Name = "mnuImageKeepFlip"
        Me.mnuImageKeepFlip.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageKeepFlip.Text = "Keep Flip"
        '
        'mnuImageKeepRotation
        '
        Me.mnuImageKeepRotation.Name = "mnuImageKeepRotation"
        Me.mnuImageKeepRotation.Size = New System.Drawing.Size(153, 22)
        Me.mnuImageKeepRotation.Text = "Keep Rotation"
        Me.mnuImageKeepRotation.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(150, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'MnuMejoraImg
        '
        Me.MnuMejoraImg.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuBicubic, Me.MnuBilinear, Me.MnuLow})
        Me.MnuMejoraImg.Name = "MnuMejoraImg"
        Me.MnuMejoraImg.Size = New System.Drawing.Size(153, 22)
        Me.MnuMejoraImg.Text = "Millora Imatge"
        '
        'MnuBicubic
        '
        Me.MnuBicubic.Name = "MnuBicubic"
        Me.MnuBicubic.Size = New System.Drawing.Size(180, 22)
        Me.MnuBicubic.Text = "High Quality Bicubic"
        '
        'MnuBilinear
        '
        Me.MnuBilinear.Name = "MnuBilinear"
        Me.MnuBilinear.Size = New System.Drawing.Size(180, 22)
        Me.MnuBilinear.Text = "High Quality Bilinear"
        '
        'MnuLow
        '
        Me.MnuLow.Name = "MnuLow"
        Me.MnuLow.Size = New System.Drawing.Size(180, 22)
        Me.MnuLow.Text = "Low"
        '
        'mnuWindow
        '
        Me.mnuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWHistory, Me.mnuWZoom})
        Me.mnuWindow.Name = "mnuWindow"
        Me.mnuWindow.Size = New System.Drawing.Size(57, 20)
        Me.mnuWindow.Text = "&Window"
        '
        'mnuWHistory
        '
        Me.mnuWHistory.Checked = True
        Me.mnuWHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuWHistory.Name = "mnuWHistory"
        Me.mnuWHistory.Size = New System.Drawing.Size(119, 22)
        Me.mnuWHistory.Text = "&History"
        '
        'mnuWZoom
        '
        Me.mnuWZoom.Checked = True
        Me.mnuWZoom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuWZoom.Name = "mnuWZoom"
        Me.mnuWZoom.Size = New System.Drawing.Size(119, 22)
        Me.mnuWZoom.Text = "Zoom"
        '
        'mnuPlugins
        '
        Me.mnuPlugins.Name = "mnuPlugins"
        Me.mnuPlugins.Size = New System.Drawing.Size(52, 20)
        Me.mnuPlugins.Text = "Plugins"
        '
        'tsAdViewerUC
        '
        Me.tsAdViewerUC.Dock = System.Windows.Forms.DockStyle.None
        Me.tsAdViewerUC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbThumbnail, Me.tscboNumTh, Me.tsbCopy, Me.tsbPrintPreview, Me.tsbPrint, Me.tsbPrimera, Me.tsbAnterior, Me.tscboSelImg, Me.tscboSelNomImg, Me.tsbSiguiente, Me.tsbUltima, Me.tsbUndo, Me.tsbRedo, Me.tsbTifAnt, Me.tscboSelTif, Me.tsbTifPost, Me.tsbZoomIn, Me.tsbZoomOut, Me.tsbZoomWindow, Me.tsbZoomQ1, Me.tsbZoomQ4, Me.tsbZoomQ2, Me.tsbZoomQ3, Me.tsbBest, Me.tsbHeight, Me.tsbWidth, Me.tsbNormal, Me.tsbStretch, Me.tsbRotate90, Me.tsbRotate180, Me.tsbRotate1270, Me.tsbHorizontal, Me.tsbVertical})
        Me.tsAdViewerUC.Location = New System.Drawing.Point(3, 24)
        Me.tsAdViewerUC.Name = "tsAdViewerUC"
        Me.tsAdViewerUC.Size = New System.Drawing.Size(738, 25)
        Me.tsAdViewerUC.TabIndex = 0
        Me.tsAdViewerUC.Text = "ToolStrip1"
        '
        'tsbThumbnail
        '
        Me.tsbThumbnail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbThumbnail.Image = CType(resources.GetObject("tsbThumbnail.Image"), System.Drawing.Image)
        Me.tsbThumbnail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbThumbnail.Name = "tsbThumbnail"
        Me.tsbThumbnail.Size = New System.Drawing.Size(23, 22)
        Me.tsbThumbnail.Text = "ToolStripButton1"
        '
        'tscboNumTh
        '
        Me.tscboNumTh.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.tscboNumTh.Name = "tscboNumTh"
        Me.tscboNumTh.Size = New System.Drawing.Size(75, 25)
        Me.tscboNumTh.Text = "1"
        '
        'tsbCopy
        '
        Me.tsbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCopy.Image = CType(resources.GetObject("tsbCopy.Image"), System.Drawing.Image)
        Me.tsbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCopy.Name = "tsbCopy"
        Me.tsbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbCopy.Text = "ToolStripButton1"
        '
        'tsbPrintPreview
        '
        Me.tsbPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintPreview.Image = CType(resources.GetObject("tsbPrintPreview.Image"), System.Drawing.Image)
        Me.tsbPrintPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintPreview.Name = "tsbPrintPreview"
        Me.tsbPrintPreview.Size = New System.Drawing.Size(23, 22)
        Me.tsbPrintPreview.Text = "ToolStripButton1"
        '
        'tsbPrint
        '
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsbPrint.Text = "ToolStripButton1"
        '
        'tsbPrimera
        '
        Me.tsbPrimera.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrimera.Image = CType(resources.GetObject("tsbPrimera.Image"), System.Drawing.Image)
        Me.tsbPrimera.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrimera.Name = "tsbPrimera"
        Me.tsbPrimera.Size = New System.Drawing.Size(23, 22)
        Me.tsbPrimera.Text = "ToolStripButton1"
        '
        'tsbAnterior
        '
        Me.tsbAnterior.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAnterior.Image = CType(resources.GetObject("tsbAnterior.Image"), System.Drawing.Image)
        Me.tsbAnterior.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAnterior.Name = "tsbAnterior"
        Me.tsbAnterior.Size = New System.Drawing.Size(23, 22)
        Me.tsbAnterior.Text = "ToolStripButton2"
        '
        'tscboSelImg
        '
        Me.tscboSelImg.BackColor = System.Drawing.Color.White
        Me.tscboSelImg.Name = "tscboSelImg"
        Me.tscboSelImg.Size = New System.Drawing.Size(75, 25)
        '
        'tscboSelNomImg
        '
        Me.tscboSelNomImg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscboSelNomImg.DropDownWidth = 220
        Me.tscboSelNomImg.Name = "tscboSelNomImg"
        Me.tscboSelNomImg.Size = New System.Drawing.Size(170, 25)
        '
        'tsbSiguiente
        '
        Me.tsbSiguiente.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSiguiente.Image = CType(resources.GetObject("tsbSiguiente.Image"), System.Drawing.Image)
        Me.tsbSiguiente.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSiguiente.Name = "tsbSiguiente"
        Me.tsbSiguiente.Size = New System.Drawing.Size(23, 22)
        Me.tsbSiguiente.Text = "ToolStripButton3"
        '
        'tsbUltima
        '
        Me.tsbUltima.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUltima.Image = CType(resources.GetObject("tsbUltima.Image"), System.Drawing.Image)
        Me.tsbUltima.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUltima.Name = "tsbUltima"
        Me.tsbUltima.Size = New System.Drawing.Size(23, 22)
        Me.tsbUltima.Text = "ToolStripButton4"
        '
        'tsbUndo
        '
        Me.tsbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUndo.Enabled = False
        Me.tsbUndo.Image = CType(resources.GetObject("tsbUndo.Image"), System.Drawing.Image)
        Me.tsbUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndo.Name = "tsbUndo"
        Me.tsbUndo.Size = New System.Drawing.Size(23, 22)
        Me.tsbUndo.Text = "ToolStripButton1"
        '
        'tsbRedo
        '
        Me.tsbRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRedo.Enabled = False
        Me.tsbRedo.Image = CType(resources.GetObject("tsbRedo.Image"), System.Drawing.Image)
        Me.tsbRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRedo.Name = "tsbRedo"
        Me.tsbRedo.Size = New System.Drawing.Size(23, 22)
        Me.tsbRedo.Text = "ToolStripButton2"
        '
        'tsbTifAnt
        '
        Me.tsbTifAnt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTifAnt.Enabled = False
        Me.tsbTifAnt.Image = CType(resources.GetObject("tsbTifAnt.Image"), System.Drawing.Image)
        Me.tsbTifAnt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTifAnt.Name = "tsbTifAnt"
        Me.tsbTifAnt.Size = New System.Drawing.Size(23, 22)
        Me.tsbTifAnt.Text = "ToolStripButton1"
        '
        'tscboSelTif
        '
        Me.tscboSelTif.Name = "tscboSelTif"
        Me.tscboSelTif.Size = New System.Drawing.Size(75, 25)
        '
        'tsbTifPost
        '
        Me.tsbTifPost.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTifPost.Enabled = False
        Me.tsbTifPost.Image = CType(resources.GetObject("tsbTifPost.Image"), System.Drawing.Image)
        Me.tsbTifPost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTifPost.Name = "tsbTifPost"
        Me.tsbTifPost.Size = New System.Drawing.Size(23, 22)
        Me.tsbTifPost.Text = "ToolStripButton1"
        '
        'tsbZoomIn
        '
        Me.tsbZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomIn.Image = CType(resources.GetObject("tsbZoomIn.Image"), System.Drawing.Image)
        Me.tsbZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomIn.Name = "tsbZoomIn"
        Me.tsbZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.tsbZoomIn.Text = "ToolStripButton1"
        '
        'tsbZoomOut
        '
        Me.tsbZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomOut.Image = CType(resources.GetObject("tsbZoomOut.Image"), System.Drawing.Image)
        Me.tsbZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomOut.Name = "tsbZoomOut"
        Me.tsbZoomOut.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomOut.Text = "ToolStripButton2"
        '
        'tsbZoomWindow
        '
        Me.tsbZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomWindow.Image = CType(resources.GetObject("tsbZoomWindow.Image"), System.Drawing.Image)
        Me.tsbZoomWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomWindow.Name = "tsbZoomWindow"
        Me.tsbZoomWindow.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomWindow.Text = "ToolStripButton3"
        '
        'tsbZoomQ1
        '
        Me.tsbZoomQ1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomQ1.Image = CType(resources.GetObject("tsbZoomQ1.Image"), System.Drawing.Image)
        Me.tsbZoomQ1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomQ1.Name = "tsbZoomQ1"
        Me.tsbZoomQ1.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomQ1.Text = "ZoomQ1"
        '
        'tsbZoomQ4
        '
        Me.tsbZoomQ4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomQ4.Image = CType(resources.GetObject("tsbZoomQ4.Image"), System.Drawing.Image)
        Me.tsbZoomQ4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomQ4.Name = "tsbZoomQ4"
        Me.tsbZoomQ4.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomQ4.Text = "ZoomQ4"
        '
        'tsbZoomQ2
        '
        Me.tsbZoomQ2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomQ2.Image = CType(resources.GetObject("tsbZoomQ2.Image"), System.Drawing.Image)
        Me.tsbZoomQ2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomQ2.Name = "tsbZoomQ2"
        Me.tsbZoomQ2.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomQ2.Text = "ZoomQ2"
        '
        'tsbZoomQ3
        '
        Me.tsbZoomQ3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbZoomQ3.Image = CType(resources.GetObject("tsbZoomQ3.Image"), System.Drawing.Image)
        Me.tsbZoomQ3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbZoomQ3.Name = "tsbZoomQ3"
        Me.tsbZoomQ3.Size = New System.Drawing.Size(23, 20)
        Me.tsbZoomQ3.Text = "ZoomQ3"
        '
        'tsbBest
        '
        Me.tsbBest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBest.Image = CType(resources.GetObject("tsbBest.Image"), System.Drawing.Image)
        Me.tsbBest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBest.Name = "tsbBest"
        Me.tsbBest.Size = New System.Drawing.Size(23, 20)
        Me.tsbBest.Text = "ToolStripButton1"
        '
        'tsbHeight
        '
        Me.tsbHeight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHeight.Image = CType(resources.GetObject("tsbHeight.Image"), System.Drawing.Image)
        Me.tsbHeight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHeight.Name = "tsbHeight"
        Me.tsbHeight.Size = New System.Drawing.Size(23, 20)
        Me.tsbHeight.Text = "ToolStripButton2"
        '
        'tsbWidth
        '
        Me.tsbWidth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbWidth.Image = CType(resources.GetObject("tsbWidth.Image"), System.Drawing.Image)
        Me.tsbWidth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWidth.Name = "tsbWidth"
        Me.tsbWidth.Size = New System.Drawing.Size(23, 20)
        Me.tsbWidth.Text = "ToolStripButton3"
        '
        'tsbNormal
        '
        Me.tsbNormal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNormal.Image = CType(resources.GetObject("tsbNormal.Image"), System.Drawing.Image)
        Me.tsbNormal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNormal.Name = "tsbNormal"
        Me.tsbNormal.Size = New System.Drawing.Size(23, 20)
        Me.tsbNormal.Text = "ToolStripButton4"
        '
        'tsbStretch
        '
        Me.tsbStretch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbStretch.Image = CType(resources.GetObject("tsbStretch.Image"), System.Drawing.Image)
        Me.tsbStretch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbStretch.Name = "tsbStretch"
        Me.tsbStretch.Size = New System.Drawing.Size(23, 20)
        Me.tsbStretch.Text = "ToolStripButton5"
        '
        'tsbRotate90
        '
        Me.tsbRotate90.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRotate90.Image = CType(resources.GetObject("tsbRotate90.Image"), System.Drawing.Image)
        Me.tsbRotate90.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRotate90.Name = "tsbRotate90"
        Me.tsbRotate90.Size = New System.Drawing.Size(23, 20)
        Me.tsbRotate90.Text = "ToolStripButton1"
        '
        'tsbRotate180
        '
        Me.tsbRotate180.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRotate180.Image = CType(resources.GetObject("tsbRotate180.Image"), System.Drawing.Image)
        Me.tsbRotate180.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRotate180.Name = "tsbRotate180"
        Me.tsbRotate180.Size = New System.Drawing.Size(23, 20)
        Me.tsbRotate180.Text = "ToolStripButton2"
        '
        'tsbRotate1270
        '
        Me.tsbRotate1270.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRotate1270.Image = CType(resources.GetObject("tsbRotate1270.Image"), System.Drawing.Image)
        Me.tsbRotate1270.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRotate1270.Name = "tsbRotate1270"
        Me.tsbRotate1270.Size = New System.Drawing.Size(23, 20)
        Me.tsbRotate1270.Text = "ToolStripButton3"
        '
        'tsbHorizontal
        '
        Me.tsbHorizontal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHorizontal.Image = CType(resources.GetObject("tsbHorizontal.Image"), System.Drawing.Image)
        Me.tsbHorizontal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHorizontal.Name = "tsbHorizontal"
        Me.tsbHorizontal.Size = New System.Drawing.Size(23, 20)
        Me.tsbHorizontal.Text = "ToolStripButton1"
        '
        'tsbVertical
        '
        Me.tsbVertical.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVertical.Image = CType(resources.GetObject("tsbVertical.Image"), System.Drawing.Image)
        Me.tsbVertical.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVertical.Name = "tsbVertical"
        Me.tsbVertical.Size = New System.Drawing.Size(23, 20)
        Me.tsbVertical.Text = "ToolStripButton2"
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        '
        'Cmnu
        '
        Me.Cmnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmnuCopiar, Me.ToolStripMenuItem2, Me.tsmnuSubstituir})
        Me.Cmnu.Name = "Cmnu"
        Me.Cmnu.Size = New System.Drawing.Size(131, 54)
        '
        'tsmnuCopiar
        '
        Me.tsmnuCopiar.Name = "tsmnuCopiar"
        Me.tsmnuCopiar.Size = New System.Drawing.Size(130, 22)
        Me.tsmnuCopiar.Text = "Copiar"
        Me.tsmnuCopiar.ToolTipText = "Copiar"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(127, 6)
        '
        'tsmnuSubstituir
        '
        Me.tsmnuSubstituir.Name = "tsmnuSubstituir"
        Me.tsmnuSubstituir.Size = New System.Drawing.Size(130, 22)
        Me.tsmnuSubstituir.Text = "Substituir"
        Me.tsmnuSubstituir.ToolTipText = "Substituir"
        '
        'EvneniaImgViewer_UC
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "EvneniaImgViewer_UC"
        Me.Size = New System.Drawing.Size(741, 364)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStripIMG.ResumeLayout(False)
        Me.StatusStripIMG.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnImage.ResumeLayout(False)
        CType(Me.pbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuEvneniaViewer.ResumeLayout(False)
        Me.MnuEvneniaViewer.PerformLayout()
        Me.tsAdViewerUC.ResumeLayout(False)
        Me.tsAdViewerUC.PerformLayout()
        Me.Cmnu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
