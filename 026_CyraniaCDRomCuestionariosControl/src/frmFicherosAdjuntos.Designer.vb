<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFicherosAdjuntos
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Me.ficherosAdjuntos = New usrFicherosAdjuntos
        Me.SuspendLayout()
        '
        'ficherosAdjuntos
        '
        Me.ficherosAdjuntos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ficherosAdjuntos.Location = New System.Drawing.Point(0, 0)
        Me.ficherosAdjuntos.Name = "ficherosAdjuntos"
        Me.ficherosAdjuntos.Size = New System.Drawing.Size(710, 323)
        Me.ficherosAdjuntos.TabIndex = 0
        '
        'frmFicherosAdjuntos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(710, 323)
        Me.Controls.Add(Me.ficherosAdjuntos)
        Me.MinimizeBox = False
        Me.Name = "frmFicherosAdjuntos"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ficherosAdjuntos As usrFicherosAdjuntos
End Class
