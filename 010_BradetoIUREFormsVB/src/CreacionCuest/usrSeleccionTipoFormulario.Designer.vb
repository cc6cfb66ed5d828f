Namespace CreacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrSeleccionTipoFormulario
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txtTipoFormulario = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.txtATR = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.txtSRF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.txtDST = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.SuspendLayout()
        '
        'txtTipoFormulario
        '
        Me.txtTipoFormulario.AlturaRadioButton = 30
        Me.txtTipoFormulario.Items.Add(Me.txtATR)
        Me.txtTipoFormulario.Items.Add(Me.txtSRF)
        Me.txtTipoFormulario.Items.Add(Me.txtDST)
        Me.txtTipoFormulario.Location = New System.Drawing.Point(44, 2)
        Me.txtTipoFormulario.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtTipoFormulario.Name = "txtTipoFormulario"
        Me.txtTipoFormulario.Size = New System.Drawing.Size(388, 151)
        Me.txtTipoFormulario.TabIndex = 0
        '
        'txtATR
        '
        Me.txtATR.Checked = True
        Me.txtATR.Text = "Actualización Titular Real"
        Me.txtATR.Valor = "0"
        '
        'txtSRF
        '
        Me.txtSRF.Text = "Servicios a terceros"
        Me.txtSRF.Valor = "2"
        Me.txtSRF.Visible = False
        '
        'txtDST
        '
        Me.txtDST.Text = "Declaración de Servicios a terceros"
        Me.txtDST.Valor = "1"
        Me.txtDST.Visible = False
        '
        'usrSeleccionTipoFormulario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtTipoFormulario)
        Me.Name = "usrSeleccionTipoFormulario"
        Me.Size = New System.Drawing.Size(449, 183)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTipoFormulario As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents txtATR As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtDST As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtSRF As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem

End Class
End Namespace
