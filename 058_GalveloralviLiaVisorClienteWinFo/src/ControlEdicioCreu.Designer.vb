<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEdicioCreu
    Inherits Galvelor.alviLia.Visor.ClienteWinForms.ControlBase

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
        Me.components = New System.ComponentModel.Container
        Me.menuContextual = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuContextual.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuContextual
        '
        Me.menuContextual.Name = "menuContextual"
        Me.menuContextual.Size = New System.Drawing.Size(167, 126)
        '
        'ControlEdicioCreu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ContextMenuStrip = Me.menuContextual
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Name = "ControlEdicioCreu"
        Me.Size = New System.Drawing.Size(37, 36)
        Me.menuContextual.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents menuContextual As System.Windows.Forms.ContextMenuStrip

End Class
