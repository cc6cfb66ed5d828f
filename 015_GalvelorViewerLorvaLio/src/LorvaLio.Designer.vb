Partial Class LorvaLio
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents cmnuTH As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmTHEliminar As System.Windows.Forms.ToolStripMenuItem
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents EvneniaVisor_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents Visor As System.Windows.Forms.PictureBox
    Friend WithEvents TlTip As System.Windows.Forms.ToolTip
    Friend WithEvents panFocus As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LorvaLio))
        Me.EvneniaVisor_Fill_Panel = New System.Windows.Forms.Panel
        Me.panFocus = New System.Windows.Forms.Panel
        Me.Visor = New System.Windows.Forms.PictureBox
        Me.TlTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmnuTH = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmTHEliminar = New System.Windows.Forms.ToolStripMenuItem
        Me.EvneniaVisor_Fill_Panel.SuspendLayout()
        Me.panFocus.SuspendLayout()
        CType(Me.Visor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuTH.SuspendLayout()
        Me.SuspendLayout()
        '
        'EvneniaVisor_Fill_Panel
        '
        Me.EvneniaVisor_Fill_Panel.Controls.Add(Me.panFocus)
        Me.EvneniaVisor_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EvneniaVisor_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.EvneniaVisor_Fill_Panel.Name = "EvneniaVisor_Fill_Panel"
        Me.EvneniaVisor_Fill_Panel.Padding = New System.Windows.Forms.Padding(3)
        Me.EvneniaVisor_Fill_Panel.Size = New System.Drawing.Size(200, 244)
        Me.EvneniaVisor_Fill_Panel.TabIndex = 0
        '
        'panFocus
        '
        Me.panFocus.Controls.Add(Me.Visor)
        Me.panFocus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFocus.Location = New System.Drawing.Point(3, 3)
        Me.panFocus.Name = "panFocus"
        Me.panFocus.Padding = New System.Windows.Forms.Padding(2)
        Me.panFocus.Size = New System.Drawing.Size(194, 238)
        Me.panFocus.TabIndex = 9
        '
        'Visor
        '
        Me.Visor.BackColor = System.Drawing.SystemColors.Control
        Me.Visor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Visor.Location = New System.Drawing.Point(2, 2)
        Me.Visor.Name = "Visor"
        Me.Visor.Size = New System.Drawing.Size(190, 234)
        Me.Visor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Visor.TabIndex = 0
        Me.Visor.TabStop = False
        '
        'cmnuTH
        '
        Me.cmnuTH.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmTHEliminar})
        Me.cmnuTH.Name = "cmnuTH"
        Me.cmnuTH.Size = New System.Drawing.Size(153, 48)
        '
        'tsmTHEliminar
        '
        Me.tsmTHEliminar.Image = CType(resources.GetObject("tsmTHEliminar.Image"), System.Drawing.Image)
        Me.tsmTHEliminar.Name = "tsmTHEliminar"
        Me.tsmTHEliminar.Size = New System.Drawing.Size(152, 22)
        Me.tsmTHEliminar.Text = "Eliminar"
        Me.tsmTHEliminar.ToolTipText = "Elimina la imatge."
        '
        'LorvaLio
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.EvneniaVisor_Fill_Panel)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "LorvaLio"
        Me.Size = New System.Drawing.Size(200, 244)
        Me.EvneniaVisor_Fill_Panel.ResumeLayout(False)
        Me.panFocus.ResumeLayout(False)
        CType(Me.Visor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuTH.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
