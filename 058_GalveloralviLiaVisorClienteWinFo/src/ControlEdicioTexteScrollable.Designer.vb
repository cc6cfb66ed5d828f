<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEdicioTexteScrollable
    Inherits ControlBase

    'Control reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.txtEdicio = New Galvelor.alviLia.Visor.ClienteWinForms.TextBoxEx()
        Me.menuContextual = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdDeshacer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdCortar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCopiar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdPegar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSeleccionarTodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuContextual.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEdicio
        '
        Me.txtEdicio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEdicio.ContextMenuStrip = Me.menuContextual
        Me.txtEdicio.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtEdicio.Location = New System.Drawing.Point(0, 0)
        Me.txtEdicio.MaxLength = 0
        Me.txtEdicio.Multiline = True
        Me.txtEdicio.Name = "txtEdicio"
        Me.txtEdicio.Size = New System.Drawing.Size(308, 41)
        Me.txtEdicio.TabIndex = 0
        Me.txtEdicio.TipusEdicio = Galvelor.alviLia.Visor.Negocio.Camp.eTipusCamp.Text
        Me.txtEdicio.ScrollBars = ScrollBars.Vertical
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
        'ControlEdicioTexteScrollable
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.txtEdicio)
        Me.Name = "ControlEdicioTexteScrollable"
        Me.Size = New Drawing.Size(308, 41)
        Me.menuContextual.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEdicio As TextBoxEx
    Friend WithEvents menuContextual As ContextMenuStrip
    Friend WithEvents cmdDeshacer As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents cmdCortar As ToolStripMenuItem
    Friend WithEvents cmdCopiar As ToolStripMenuItem
    Friend WithEvents cmdPegar As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents cmdSeleccionarTodo As ToolStripMenuItem
End Class
