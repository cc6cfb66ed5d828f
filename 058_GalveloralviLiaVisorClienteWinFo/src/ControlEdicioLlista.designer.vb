<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEdicioLlista
    Inherits Galvelor.alviLia.Visor.ClienteWinForms.ControlBase

    'The Control overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.comboEdicio = New System.Windows.Forms.ComboBox
        Me.menuContextual = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SuspendLayout()
        '
        'comboEdicio
        '
        Me.comboEdicio.ContextMenuStrip = Me.menuContextual
        Me.comboEdicio.Dock = System.Windows.Forms.DockStyle.Top
        Me.comboEdicio.DropDownHeight = 250
        Me.comboEdicio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEdicio.FormattingEnabled = True
        Me.comboEdicio.IntegralHeight = False
        Me.comboEdicio.Location = New System.Drawing.Point(0, 0)
        Me.comboEdicio.Name = "comboEdicio"
        Me.comboEdicio.Size = New System.Drawing.Size(262, 24)
        Me.comboEdicio.TabIndex = 0
        '
        'menuContextual
        '
        Me.menuContextual.Name = "menuContextual"
        Me.menuContextual.Size = New System.Drawing.Size(61, 4)
        '
        'ControlEdicioLlista
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.comboEdicio)
        Me.Name = "ControlEdicioLlista"
        Me.Size = New System.Drawing.Size(262, 26)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents comboEdicio As System.Windows.Forms.ComboBox
    Friend WithEvents menuContextual As System.Windows.Forms.ContextMenuStrip

End Class
