<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetTramitNet
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Visor1 As Galvelor.alviLia.Visor.ClienteWinForms.Visor
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    'El Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Visor1 = New Galvelor.alviLia.Visor.ClienteWinForms.Visor(Me._aplicacio)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Visor1
        '
        Me.Visor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Visor1.Location = New System.Drawing.Point(0, 0)
        Me.Visor1.MostrarPanellsToolbars = True
        Me.Visor1.Name = "Visor1"
        Me.Visor1.Size = New System.Drawing.Size(775, 526)
        Me.Visor1.TabIndex = 0
        Me.Visor1.TabStop = False
        Me.Visor1.UICulture = "es-ES"
        '
        'NetTramitNet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Visor1)
        Me.Name = "NetTramitNet"
        Me.Size = New System.Drawing.Size(775, 526)
        Me.ResumeLayout(False)

    End Sub

End Class
