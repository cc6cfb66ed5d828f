Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UsrInfoInicialBis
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbInfo1 = New System.Windows.Forms.RadioButton()
        Me.rbInfo2 = New System.Windows.Forms.RadioButton()
        Me.btnAyuda_rb1 = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAyuda_rb2 = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.TextoRadioButtonItem1 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.TextoRadioButtonItem2 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.TextoRadioButtonItem3 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Información del envío:"
        '
        'rbInfo1
        '
        Me.rbInfo1.AutoSize = True
        Me.rbInfo1.Location = New System.Drawing.Point(44, 102)
        Me.rbInfo1.Name = "rbInfo1"
        Me.rbInfo1.Size = New System.Drawing.Size(90, 17)
        Me.rbInfo1.TabIndex = 7
        Me.rbInfo1.TabStop = True
        Me.rbInfo1.Text = "RadioButton1"
        Me.rbInfo1.UseVisualStyleBackColor = True
        '
        'rbInfo2
        '
        Me.rbInfo2.AutoSize = True
        Me.rbInfo2.Location = New System.Drawing.Point(44, 129)
        Me.rbInfo2.Name = "rbInfo2"
        Me.rbInfo2.Size = New System.Drawing.Size(90, 17)
        Me.rbInfo2.TabIndex = 8
        Me.rbInfo2.TabStop = True
        Me.rbInfo2.Text = "RadioButton2"
        Me.rbInfo2.UseVisualStyleBackColor = True
        '
        'btnAyuda_rb1
        '
        Me.btnAyuda_rb1.AutoSize = True
        Me.btnAyuda_rb1.Location = New System.Drawing.Point(13, 98)
        Me.btnAyuda_rb1.Name = "btnAyuda_rb1"
        Me.btnAyuda_rb1.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAyuda_rb1.Size = New System.Drawing.Size(16, 8)
        Me.btnAyuda_rb1.TabIndex = 9
        '
        'btnAyuda_rb2
        '
        Me.btnAyuda_rb2.AutoSize = True
        Me.btnAyuda_rb2.Location = New System.Drawing.Point(13, 125)
        Me.btnAyuda_rb2.Name = "btnAyuda_rb2"
        Me.btnAyuda_rb2.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAyuda_rb2.Size = New System.Drawing.Size(16, 8)
        Me.btnAyuda_rb2.TabIndex = 10
        '
        'TextoRadioButtonItem1
        '
        Me.TextoRadioButtonItem1.Checked = True
        Me.TextoRadioButtonItem1.Text = "TextoRadioButtonItem1"
        Me.TextoRadioButtonItem1.Valor = "0"
        '
        'TextoRadioButtonItem2
        '
        Me.TextoRadioButtonItem2.Text = "TextoRadioButtonItem2"
        Me.TextoRadioButtonItem2.Valor = "1"
        '
        'lbInfo
        '
        Me.lbInfo.AutoSize = True
        Me.lbInfo.Location = New System.Drawing.Point(10, 45)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(39, 13)
        Me.lbInfo.TabIndex = 6
        Me.lbInfo.Text = "Label2"
        '
        'TextoRadioButtonItem3
        '
        Me.TextoRadioButtonItem3.Text = "TextoRadioButtonItem1"
        Me.TextoRadioButtonItem3.Valor = "0"
        '
        'UsrInfoInicialBis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rbInfo2)
        Me.Controls.Add(Me.rbInfo1)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAyuda_rb1)
        Me.Controls.Add(Me.btnAyuda_rb2)
        Me.Name = "UsrInfoInicialBis"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(419, 180)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents rbInfo1 As RadioButton
    Friend WithEvents rbInfo2 As RadioButton
    Protected Friend WithEvents btnAyuda_rb1 As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents btnAyuda_rb2 As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents TextoRadioButtonItem1 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents TextoRadioButtonItem2 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents lbInfo As Label
    Friend WithEvents TextoRadioButtonItem3 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
End Class
End Namespace
