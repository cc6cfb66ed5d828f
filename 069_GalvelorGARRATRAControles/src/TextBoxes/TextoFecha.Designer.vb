Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextoFecha
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.ctlFecha = New System.Windows.Forms.DateTimePicker()
        Me.txtMaskFecha = New System.Windows.Forms.MaskedTextBox()
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Controls.Add(Me.txtMaskFecha)
        Me.PanelContenedor.Controls.Add(Me.ctlFecha)
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 0)
        Me.PanelContenedor.Size = New System.Drawing.Size(354, 50)
        '
        'ctlFecha
        '
        Me.ctlFecha.Dock = System.Windows.Forms.DockStyle.Right
        Me.ctlFecha.Location = New System.Drawing.Point(315, 0)
        Me.ctlFecha.Name = "ctlFecha"
        Me.ctlFecha.Size = New System.Drawing.Size(21, 21)
        Me.ctlFecha.TabIndex = 0
        Me.ctlFecha.TabStop = False
        '
        'txtMaskFecha
        '
        Me.txtMaskFecha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMaskFecha.Location = New System.Drawing.Point(0, 0)
        Me.txtMaskFecha.Mask = "00/00/0000"
        Me.txtMaskFecha.Name = "txtMaskFecha"
        Me.txtMaskFecha.Size = New System.Drawing.Size(315, 21)
        Me.txtMaskFecha.TabIndex = 1
        Me.txtMaskFecha.ValidatingType = GetType(Date)
        '
        'TextoFecha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "TextoFecha"
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelContenedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMaskFecha As System.Windows.Forms.MaskedTextBox

End Class
End Namespace
