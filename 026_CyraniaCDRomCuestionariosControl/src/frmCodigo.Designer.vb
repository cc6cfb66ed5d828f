<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCodigo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCIF = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.txtCodigo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico()
        Me.txtConfirmacion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.SuspendLayout()
        '
        'lblCIF
        '
        Me.lblCIF.AutoSize = True
        Me.lblCIF.BackColor = System.Drawing.Color.Transparent
        Me.lblCIF.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCIF.Location = New System.Drawing.Point(110, 270)
        Me.lblCIF.Name = "lblCIF"
        Me.lblCIF.TabIndex = 0
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(110, 300)
        Me.txtCodigo.MostrarErrorProvider = False
        Me.txtCodigo.MostrarMarcaObligatorio = False
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCodigo.Size = New System.Drawing.Size(179, 21)
        Me.txtCodigo.TabIndex = 1
        '
        'txtConfirmacion
        '
        Me.txtConfirmacion.Location = New System.Drawing.Point(110, 334)
        Me.txtConfirmacion.MostrarErrorProvider = False
        Me.txtConfirmacion.MostrarMarcaObligatorio = False
        Me.txtConfirmacion.Name = "txtConfirmacion"
        Me.txtConfirmacion.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmacion.Size = New System.Drawing.Size(179, 21)
        Me.txtConfirmacion.TabIndex = 2
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(110, 376)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(212, 376)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'frmCodigo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.lblCIF)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.txtConfirmacion)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCodigo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCIF As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtCodigo As Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Friend WithEvents txtConfirmacion As Galvelor.GARRATRA.Controles.TextBoxes.TextoNumerico
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
