Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> Partial Class TextoCadena
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlTexto = New System.Windows.Forms.TextBox()
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Controls.Add(Me.ctlTexto)
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 0)
        Me.PanelContenedor.Size = New System.Drawing.Size(354, 50)
        '
        'ctlTexto
        '
        Me.ctlTexto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTexto.Location = New System.Drawing.Point(0, 0)
        Me.ctlTexto.Name = "ctlTexto"
        Me.ctlTexto.Size = New System.Drawing.Size(336, 21)
        Me.ctlTexto.TabIndex = 0
        '
        'TextoCadena
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "TextoCadena"
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelContenedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlTexto As System.Windows.Forms.TextBox
End Class
End Namespace
