Namespace CambioTipo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrSeleccionTipoDeposito
    Inherits System.Windows.Forms.UserControl

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.txtTipoFormulario = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
        Me.txtNormal = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtAbreviado = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtPYMES = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtMixto = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtEmprendedor = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtConsolidado = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtConsolidadoESEF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.chkMemoriaNormalizada = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtTipoFormulario
        '
        Me.txtTipoFormulario.AlturaRadioButton = 30
        Me.txtTipoFormulario.Items.Add(Me.txtNormal)
        Me.txtTipoFormulario.Items.Add(Me.txtAbreviado)
        Me.txtTipoFormulario.Items.Add(Me.txtPYMES)
        Me.txtTipoFormulario.Items.Add(Me.txtMixto)
        Me.txtTipoFormulario.Items.Add(Me.txtEmprendedor)
        Me.txtTipoFormulario.Items.Add(Me.txtConsolidado)
        Me.txtTipoFormulario.Items.Add(Me.txtConsolidadoESEF)
        Me.txtTipoFormulario.Location = New System.Drawing.Point(29, 38)
        Me.txtTipoFormulario.Name = "txtTipoFormulario"
        Me.txtTipoFormulario.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.txtTipoFormulario.Size = New System.Drawing.Size(383, 210)
        Me.txtTipoFormulario.TabIndex = 8
        '
        'txtNormal
        '
        Me.txtNormal.Text = "Normal"
        Me.txtNormal.Valor = "0"
        '
        'txtAbreviado
        '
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
        Me.txtMixto.Text = "Mixto (Balance Normal y Cuenta de Pérdidas y Ganancias Abreviada)"
        Me.txtMixto.Valor = "3"
        '
        'txtEmprendedor
        '
        Me.txtEmprendedor.Text = "Emprendedor"
        Me.txtEmprendedor.Valor = "6"
        '
        'txtConsolidado
        '
        Me.txtConsolidado.Text = "Consolidado"
        Me.txtConsolidado.Valor = "4"
        '
        'txtConsolidadoESEF
        '
        Me.txtConsolidadoESEF.Text = "Consolidado ESEF"
        Me.txtConsolidadoESEF.Valor = "5"
        '
        'chkMemoriaNormalizada
        '
        Me.chkMemoriaNormalizada.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Me.chkMemoriaNormalizada.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkMemoriaNormalizada.Location = New System.Drawing.Point(33, 256)
        Me.chkMemoriaNormalizada.MostrarMarcaObligatorio = False
        Me.chkMemoriaNormalizada.Name = "chkMemoriaNormalizada"
        Me.chkMemoriaNormalizada.NombreCampo = "Cumplimentar memoria normalizada"
        Me.chkMemoriaNormalizada.Size = New System.Drawing.Size(292, 24)
        Me.chkMemoriaNormalizada.TabIndex = 11
        Me.chkMemoriaNormalizada.Titulo = "Cumplimentar memoria normalizada"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(386, 27)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Cambiar al tipo:"
        '
        'usrSeleccionTipoDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkMemoriaNormalizada)
        Me.Controls.Add(Me.txtTipoFormulario)
        Me.Controls.Add(Me.Label1)
        Me.Name = "usrSeleccionTipoDeposito"
        Me.Padding = New System.Windows.Forms.Padding(20)
        Me.Size = New System.Drawing.Size(426, 288)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTipoFormulario As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents txtNormal As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtAbreviado As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtPYMES As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtMixto As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents chkMemoriaNormalizada As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtConsolidado As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtConsolidadoESEF As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtEmprendedor As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem

End Class
End Namespace
