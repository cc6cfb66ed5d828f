Namespace CambioTipo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrInformacionInicial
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
        Me.txtNormal = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.txtAbreviado = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.txtPYMES = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.txtMixto = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtNormal
        '
        Me.txtNormal.Text = "Normal"
        Me.txtNormal.Valor = "0"
        '
        'txtAbreviado
        '
        Me.txtAbreviado.Checked = True
        Me.txtAbreviado.Text = "Abreviado"
        Me.txtAbreviado.Valor = "1"
        '
        'txtPYMES
        '
        Me.txtPYMES.Text = "PYMES"
        Me.txtPYMES.Valor = "2"
        '
        'txtMixto
        '
        Me.txtMixto.Text = "Mixto"
        Me.txtMixto.Valor = "3"
        '
        'lbInfo
        '
        Me.lbInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbInfo.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lbInfo.Location = New System.Drawing.Point(20, 20)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(386, 229)
        Me.lbInfo.TabIndex = 0
        '
        'usrInformacionInicial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbInfo)
        Me.Name = "usrInformacionInicial"
        Me.Padding = New System.Windows.Forms.Padding(20)
        Me.Size = New System.Drawing.Size(426, 269)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNormal As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtAbreviado As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtPYMES As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtMixto As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents lbInfo As System.Windows.Forms.Label

End Class
End Namespace
