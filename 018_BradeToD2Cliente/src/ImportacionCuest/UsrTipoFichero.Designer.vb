Namespace ImportacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrTipoFichero
    Inherits System.Windows.Forms.UserControl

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
        Me.rbSeleccion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.rbXML = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbZIP = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'rbSeleccion
        '
        Me.rbSeleccion.AlturaRadioButton = 50
        Me.rbSeleccion.Items.Add(Me.rbXML)
        Me.rbSeleccion.Items.Add(Me.rbZIP)
        Me.rbSeleccion.Location = New System.Drawing.Point(24, 49)
        Me.rbSeleccion.Name = "rbSeleccion"
        Me.rbSeleccion.Size = New System.Drawing.Size(305, 105)
        Me.rbSeleccion.TabIndex = 0
        '
        'rbXML
        '
        Me.rbXML.Text = "De un fichero XBRL (xml)."
        Me.rbXML.Valor = "0"
        '
        'rbZIP
        '
        Me.rbZIP.Text = "De un fichero en formato D2 (zip)."
        Me.rbZIP.Valor = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(299, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Seleccione el tipo de fichero del que quiere importar los datos."
        '
        'UsrTipoFichero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rbSeleccion)
        Me.Name = "UsrTipoFichero"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(370, 201)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbSeleccion As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbXML As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbZIP As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
