Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextoCadenaConBoton
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena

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
        Me.btnMiniBoton = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Controls.Add(Me.btnMiniBoton)
        Me.PanelContenedor.Size = New System.Drawing.Size(354, 21)
        Me.PanelContenedor.Controls.SetChildIndex(Me.btnMiniBoton, 0)
        '
        'btnMiniBoton
        '
        Me.btnMiniBoton.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMiniBoton.Location = New System.Drawing.Point(314, 0)
        Me.btnMiniBoton.MostrarTexto = False
        Me.btnMiniBoton.Name = "btnFichero"
        Me.btnMiniBoton.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.btnMiniBoton.Size = New System.Drawing.Size(22, 21)
        Me.btnMiniBoton.TabIndex = 1
        '
        'TextoCadenaConBoton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "TextoCadenaConBoton"
        Me.Size = New System.Drawing.Size(354, 21)
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelContenedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMiniBoton As Galvelor.GARRATRA.Controles.Botones.Boton

End Class
End Namespace
