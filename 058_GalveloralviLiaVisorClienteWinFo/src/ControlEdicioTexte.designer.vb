<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEdicioTexte
    Inherits ControlBase

    'Control overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtEdicio = New Galvelor.alviLia.Visor.ClienteWinForms.TextBoxEx()
        Me.menuContextual = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdDeshacer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdCortar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCopiar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdPegar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSeleccionarTodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.menuContextual.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEdicio
        '
        Me.txtEdicio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEdicio.ContextMenuStrip = Me.menuContextual
        Me.txtEdicio.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtEdicio.Location = New System.Drawing.Point(4, 0)
        Me.txtEdicio.Multiline = True
        Me.txtEdicio.Name = "txtEdicio"
        Me.txtEdicio.Size = New System.Drawing.Size(304, 41)
        Me.txtEdicio.TabIndex = 0
        Me.txtEdicio.TipusEdicio = Galvelor.alviLia.Visor.Negocio.Camp.eTipusCamp.Text
        '
        'menuContextual
        '
        Me.menuContextual.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdDeshacer, Me.ToolStripSeparator1, Me.cmdCortar, Me.cmdCopiar, Me.cmdPegar, Me.ToolStripSeparator2, Me.cmdSeleccionarTodo})
        Me.menuContextual.Name = "menuContextual"
        Me.menuContextual.Size = New System.Drawing.Size(167, 126)
        '
        'cmdDeshacer
        '
        Me.cmdDeshacer.Name = "cmdDeshacer"
        Me.cmdDeshacer.Size = New System.Drawing.Size(166, 22)
        Me.cmdDeshacer.Text = "Deshacer"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'cmdCortar
        '
        Me.cmdCortar.Name = "cmdCortar"
        Me.cmdCortar.Size = New System.Drawing.Size(166, 22)
        Me.cmdCortar.Text = "Cortar"
        '
        'cmdCopiar
        '
        Me.cmdCopiar.Name = "cmdCopiar"
        Me.cmdCopiar.Size = New System.Drawing.Size(166, 22)
        Me.cmdCopiar.Text = "Copiar"
        '
        'cmdPegar
        '
        Me.cmdPegar.Name = "cmdPegar"
        Me.cmdPegar.Size = New System.Drawing.Size(166, 22)
        Me.cmdPegar.Text = "Pegar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(163, 6)
        '
        'cmdSeleccionarTodo
        '
        Me.cmdSeleccionarTodo.Name = "cmdSeleccionarTodo"
        Me.cmdSeleccionarTodo.Size = New System.Drawing.Size(166, 22)
        Me.cmdSeleccionarTodo.Text = "Seleccionar Todo"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(4, 41)
        Me.Panel1.TabIndex = 1
        '
        'ControlEdicioTexte
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.txtEdicio)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ControlEdicioTexte"
        Me.Size = New System.Drawing.Size(308, 41)
        Me.menuContextual.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEdicio As Galvelor.alviLia.Visor.ClienteWinForms.TextBoxEx
    Friend WithEvents menuContextual As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdDeshacer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdCortar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCopiar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdPegar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSeleccionarTodo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
