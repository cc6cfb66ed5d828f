<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visor
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.splitContenidor = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnMinimitzarArbre = New System.Windows.Forms.Button()
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.arbreFormulari = New Galvelor.alviLia.Visor.ClienteWinForms.NodeExplorer(_aplicacio)
        Me.SuperficieFormulari = New Galvelor.alviLia.Visor.ClienteWinForms.SuperficieFormulariSplit(_aplicacio)
        Me.splitContenidor.Panel1.SuspendLayout()
        Me.splitContenidor.Panel2.SuspendLayout()
        Me.splitContenidor.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContenidor
        '
        Me.splitContenidor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitContenidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContenidor.Location = New System.Drawing.Point(0, 0)
        Me.splitContenidor.Name = "splitContenidor"
        '
        'splitContenidor.Panel1
        '
        Me.splitContenidor.Panel1.Controls.Add(Me.arbreFormulari)
        Me.splitContenidor.Panel1.Controls.Add(Me.Panel1)
        Me.splitContenidor.Panel1MinSize = 15
        '
        'splitContenidor.Panel2
        '
        Me.splitContenidor.Panel2.Controls.Add(Me.SuperficieFormulari)
        Me.splitContenidor.Panel2MinSize = 40
        Me.splitContenidor.Size = New System.Drawing.Size(765, 483)
        Me.splitContenidor.SplitterDistance = 182
        Me.splitContenidor.SplitterWidth = 2
        Me.splitContenidor.TabIndex = 0
        Me.splitContenidor.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnMinimitzarArbre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(178, 17)
        Me.Panel1.TabIndex = 4
        '
        'btnMinimitzarArbre
        '
        Me.btnMinimitzarArbre.BackColor = System.Drawing.SystemColors.Control
        Me.btnMinimitzarArbre.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMinimitzarArbre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimitzarArbre.Location = New System.Drawing.Point(161, 0)
        Me.btnMinimitzarArbre.Name = "btnMinimitzarArbre"
        Me.btnMinimitzarArbre.Size = New System.Drawing.Size(17, 17)
        Me.btnMinimitzarArbre.TabIndex = 3
        Me.btnMinimitzarArbre.TabStop = False
        Me.btnMinimitzarArbre.UseVisualStyleBackColor = False
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.splitContenidor)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(765, 483)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(765, 508)
        Me.ToolStripContainer.TabIndex = 1
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'arbreFormulari
        '
        Me.arbreFormulari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.arbreFormulari.Location = New System.Drawing.Point(0, 17)
        Me.arbreFormulari.Name = "arbreFormulari"
        Me.arbreFormulari.Size = New System.Drawing.Size(178, 462)
        Me.arbreFormulari.TabIndex = 3
        '
        'SuperficieFormulari
        '
        Me.SuperficieFormulari.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperficieFormulari.Location = New System.Drawing.Point(0, 0)
        Me.SuperficieFormulari.Name = "SuperficieFormulari"
        Me.SuperficieFormulari.Size = New System.Drawing.Size(577, 479)
        Me.SuperficieFormulari.TabIndex = 0
        '
        'Visor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Name = "Visor"
        Me.Size = New System.Drawing.Size(765, 508)
        Me.splitContenidor.Panel1.ResumeLayout(False)
        Me.splitContenidor.Panel2.ResumeLayout(False)
        Me.splitContenidor.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splitContenidor As System.Windows.Forms.SplitContainer
    Friend WithEvents arbreFormulari As NodeExplorer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnMinimitzarArbre As System.Windows.Forms.Button
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SuperficieFormulari As SuperficieFormulariSplit
End Class
