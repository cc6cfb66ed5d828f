Namespace TextBoxes
Partial Class TextoComboBox
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoBase

    'Control reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Combo As Galvelor.GARRATRA.Controles.Seleccion.ListaDesplegable
    Friend WithEvents txtTextBox As System.Windows.Forms.TextBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Combo = New Galvelor.GARRATRA.Controles.Seleccion.ListaDesplegable
        Me.txtTextBox = New System.Windows.Forms.TextBox
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Controls.Add(Me.Combo)
        Me.PanelContenedor.Controls.Add(Me.txtTextBox)
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 0)
        Me.PanelContenedor.Size = New System.Drawing.Size(312, 48)
        '
        'Combo
        '
        Me.Combo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Combo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Combo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo.Location = New System.Drawing.Point(0, 0)
        Me.Combo.Name = "Combo"
        Me.Combo.Size = New System.Drawing.Size(294, 21)
        Me.Combo.TabIndex = 0
        '
        'txtTextBox
        '
        Me.txtTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTextBox.Location = New System.Drawing.Point(0, 0)
        Me.txtTextBox.Name = "txtTextBox"
        Me.txtTextBox.ReadOnly = True
        Me.txtTextBox.Size = New System.Drawing.Size(294, 21)
        Me.txtTextBox.TabIndex = 1
        Me.txtTextBox.Visible = False
        '
        'TextoComboBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Name = "TextoComboBox"
        Me.Size = New System.Drawing.Size(312, 48)
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelContenedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
