<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlBoto
    Inherits Galvelor.alviLia.Visor.ClienteWinForms.ControlBase

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.SuspendLayout()
        '
        'ControlBoto
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ControlBoto"
        Me.Size = New System.Drawing.Size(269, 50)
        Me.ResumeLayout(False)

    End Sub

End Class
