<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloatingHistory
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatingHistory))
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.tsHistory = New System.Windows.Forms.ToolStrip()
        Me.tsbHistFirst = New System.Windows.Forms.ToolStripButton()
        Me.tsbHistPrev = New System.Windows.Forms.ToolStripButton()
        Me.tsbHistNext = New System.Windows.Forms.ToolStripButton()
        Me.tsbHistLast = New System.Windows.Forms.ToolStripButton()
        Me.tsbHistDel = New System.Windows.Forms.ToolStripButton()
        Me.lvHistory = New System.Windows.Forms.ListView()
        Me.Action = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.tsHistory.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Crop.ico")
        Me.ImageList.Images.SetKeyName(1, "rotar_Right.ico")
        Me.ImageList.Images.SetKeyName(2, "rotar.ico")
        Me.ImageList.Images.SetKeyName(3, "Rotar_Left16.ico")
        Me.ImageList.Images.SetKeyName(4, "Flip Horizontal.ico")
        Me.ImageList.Images.SetKeyName(5, "Flip VT.ico")
        Me.ImageList.Images.SetKeyName(6, "New.ico")
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.tsHistory)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.lvHistory)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(129, 183)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(129, 208)
        Me.ToolStripContainer1.TabIndex = 2
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        Me.ToolStripContainer1.TopToolStripPanelVisible = False
        '
        'tsHistory
        '
        Me.tsHistory.Dock = System.Windows.Forms.DockStyle.None
        Me.tsHistory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbHistFirst, Me.tsbHistPrev, Me.tsbHistNext, Me.tsbHistLast, Me.tsbHistDel})
        Me.tsHistory.Location = New System.Drawing.Point(3, 0)
        Me.tsHistory.Name = "tsHistory"
        Me.tsHistory.Size = New System.Drawing.Size(126, 25)
        Me.tsHistory.TabIndex = 0
        '
        'tsbHistFirst
        '
        Me.tsbHistFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHistFirst.Image = CType(resources.GetObject("tsbHistFirst.Image"), System.Drawing.Image)
        Me.tsbHistFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistFirst.Name = "tsbHistFirst"
        Me.tsbHistFirst.Size = New System.Drawing.Size(23, 22)
        Me.tsbHistFirst.Text = "ToolStripButton1"
        '
        'tsbHistPrev
        '
        Me.tsbHistPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHistPrev.Image = CType(resources.GetObject("tsbHistPrev.Image"), System.Drawing.Image)
        Me.tsbHistPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistPrev.Name = "tsbHistPrev"
        Me.tsbHistPrev.Size = New System.Drawing.Size(23, 22)
        Me.tsbHistPrev.Text = "ToolStripButton2"
        '
        'tsbHistNext
        '
        Me.tsbHistNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHistNext.Image = CType(resources.GetObject("tsbHistNext.Image"), System.Drawing.Image)
        Me.tsbHistNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistNext.Name = "tsbHistNext"
        Me.tsbHistNext.Size = New System.Drawing.Size(23, 22)
        Me.tsbHistNext.Text = "ToolStripButton3"
        '
        'tsbHistLast
        '
        Me.tsbHistLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHistLast.Image = CType(resources.GetObject("tsbHistLast.Image"), System.Drawing.Image)
        Me.tsbHistLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistLast.Name = "tsbHistLast"
        Me.tsbHistLast.Size = New System.Drawing.Size(23, 22)
        Me.tsbHistLast.Text = "ToolStripButton4"
        '
        'tsbHistDel
        '
        Me.tsbHistDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHistDel.Image = CType(resources.GetObject("tsbHistDel.Image"), System.Drawing.Image)
        Me.tsbHistDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbHistDel.Name = "tsbHistDel"
        Me.tsbHistDel.Size = New System.Drawing.Size(23, 22)
        Me.tsbHistDel.Text = "ToolStripButton5"
        '
        'lvHistory
        '
        Me.lvHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Action})
        Me.lvHistory.Location = New System.Drawing.Point(0, 0)
        Me.lvHistory.Name = "lvHistory"
        Me.lvHistory.Size = New System.Drawing.Size(129, 180)
        Me.lvHistory.TabIndex = 0
        Me.lvHistory.UseCompatibleStateImageBehavior = False
        '
        'frmFloatingHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(129, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFloatingHistory"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "History"
        Me.TopMost = True
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.tsHistory.ResumeLayout(False)
        Me.tsHistory.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tsHistory As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbHistFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHistPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHistNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHistLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHistDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvHistory As System.Windows.Forms.ListView
    Friend WithEvents Action As System.Windows.Forms.ColumnHeader
End Class
