<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImprimir
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbImprimir = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
        Me.rb2 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.rb1 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.rb3 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.rb4 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbImprimir
        '
        Me.rbImprimir.Items.Add(Me.rb1)
        Me.rbImprimir.Items.Add(Me.rb2)
        Me.rbImprimir.Items.Add(Me.rb3)
        Me.rbImprimir.Items.Add(Me.rb4)
        Me.rbImprimir.Location = New System.Drawing.Point(10, 4)
        Me.rbImprimir.Name = "rbImprimir"
        Me.rbImprimir.Size = New System.Drawing.Size(199, 85)
        Me.rbImprimir.TabIndex = 3
        '
        'rb2
        '
        Me.rb2.Text = "Cuestionario en blanco"
        Me.rb2.Valor = "0"
        '
        'rb1
        '
        Me.rb1.Checked = True
        Me.rb1.Text = "Cuestionario"
        Me.rb1.Valor = "1"
        '
        'rb3
        '
        Me.rb3.Text = "Relaciones incumplidas"
        Me.rb3.Valor = "2"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.btnAceptar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(209, 45)
        Me.Panel1.TabIndex = 4
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(111, 9)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(18, 9)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'rb4
        '
        Me.rb4.Text = "Correspondencia P.G.C."
        Me.rb4.Valor = "3"
        '
        'frmImprimir
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(209, 133)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rbImprimir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImprimir"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Imprimir"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbImprimir As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rb2 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rb1 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rb3 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents rb4 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
End Class
