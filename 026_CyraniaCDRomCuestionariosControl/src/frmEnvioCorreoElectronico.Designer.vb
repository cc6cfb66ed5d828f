Namespace Formularios.GestionFicheros

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmEnvioCorreoElectronico
        Inherits System.Windows.Forms.Form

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

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.lblDescripcionTipoEnvio = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.lblCorreo1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.lblCorreo2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.lblCorreo3 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.txtFicheros = New System.Windows.Forms.TextBox()
            Me.lblTamanoFicherosGenerados = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.lblConstruirCorreo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.btnConstruirCorreo = New Galvelor.GARRATRA.Controles.Botones.Boton()
            Me.lblAbrirExplorador = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
            Me.btnAbrirExplorador = New Galvelor.GARRATRA.Controles.Botones.Boton()
            Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
            Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
            Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
            Me.SuspendLayout()
            '
            'lblDescripcionTipoEnvio
            '
            Me.lblDescripcionTipoEnvio.Location = New System.Drawing.Point(12, 12)
            Me.lblDescripcionTipoEnvio.Name = "lblDescripcionTipoEnvio"
            Me.lblDescripcionTipoEnvio.Size = New System.Drawing.Size(700, 40)
            Me.lblDescripcionTipoEnvio.TabIndex = 0
            '
            'lblCorreo1
            '
            Me.lblCorreo1.Location = New System.Drawing.Point(12, 60)
            Me.lblCorreo1.Name = "lblCorreo1"
            Me.lblCorreo1.Size = New System.Drawing.Size(700, 20)
            Me.lblCorreo1.TabIndex = 1
            '
            'lblCorreo2
            '
            Me.lblCorreo2.Location = New System.Drawing.Point(12, 82)
            Me.lblCorreo2.Name = "lblCorreo2"
            Me.lblCorreo2.Size = New System.Drawing.Size(700, 20)
            Me.lblCorreo2.TabIndex = 2
            '
            'lblCorreo3
            '
            Me.lblCorreo3.Location = New System.Drawing.Point(12, 104)
            Me.lblCorreo3.Name = "lblCorreo3"
            Me.lblCorreo3.Size = New System.Drawing.Size(700, 20)
            Me.lblCorreo3.TabIndex = 3
            '
            'txtFicheros
            '
            Me.txtFicheros.Location = New System.Drawing.Point(12, 130)
            Me.txtFicheros.Name = "txtFicheros"
            Me.txtFicheros.Size = New System.Drawing.Size(700, 50)
            Me.txtFicheros.TabIndex = 4
            Me.txtFicheros.Multiline = True
            Me.txtFicheros.ReadOnly = True
            '
            'lblTamanoFicherosGenerados
            '
            Me.lblTamanoFicherosGenerados.Location = New System.Drawing.Point(12, 186)
            Me.lblTamanoFicherosGenerados.Name = "lblTamanoFicherosGenerados"
            Me.lblTamanoFicherosGenerados.Size = New System.Drawing.Size(700, 20)
            Me.lblTamanoFicherosGenerados.TabIndex = 5
            '
            'lblConstruirCorreo
            '
            Me.lblConstruirCorreo.Location = New System.Drawing.Point(12, 214)
            Me.lblConstruirCorreo.Name = "lblConstruirCorreo"
            Me.lblConstruirCorreo.Size = New System.Drawing.Size(520, 20)
            Me.lblConstruirCorreo.TabIndex = 6
            '
            'btnConstruirCorreo
            '
            Me.btnConstruirCorreo.Location = New System.Drawing.Point(560, 210)
            Me.btnConstruirCorreo.Name = "btnConstruirCorreo"
            Me.btnConstruirCorreo.Size = New System.Drawing.Size(150, 25)
            Me.btnConstruirCorreo.TabIndex = 7
            Me.btnConstruirCorreo.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.SinTipo
            '
            'lblAbrirExplorador
            '
            Me.lblAbrirExplorador.Location = New System.Drawing.Point(12, 248)
            Me.lblAbrirExplorador.Name = "lblAbrirExplorador"
            Me.lblAbrirExplorador.Size = New System.Drawing.Size(520, 20)
            Me.lblAbrirExplorador.TabIndex = 8
            '
            'btnAbrirExplorador
            '
            Me.btnAbrirExplorador.Location = New System.Drawing.Point(560, 244)
            Me.btnAbrirExplorador.Name = "btnAbrirExplorador"
            Me.btnAbrirExplorador.Size = New System.Drawing.Size(150, 25)
            Me.btnAbrirExplorador.TabIndex = 9
            Me.btnAbrirExplorador.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.SinTipo
            '
            'btnAnterior
            '
            Me.btnAnterior.Location = New System.Drawing.Point(400, 290)
            Me.btnAnterior.Name = "btnAnterior"
            Me.btnAnterior.Size = New System.Drawing.Size(100, 25)
            Me.btnAnterior.TabIndex = 10
            Me.btnAnterior.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.SinTipo
            '
            'btnFinalizar
            '
            Me.btnFinalizar.Location = New System.Drawing.Point(505, 290)
            Me.btnFinalizar.Name = "btnFinalizar"
            Me.btnFinalizar.Size = New System.Drawing.Size(100, 25)
            Me.btnFinalizar.TabIndex = 11
            Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
            '
            'btnCancelar
            '
            Me.btnCancelar.Location = New System.Drawing.Point(610, 290)
            Me.btnCancelar.Name = "btnCancelar"
            Me.btnCancelar.Size = New System.Drawing.Size(100, 25)
            Me.btnCancelar.TabIndex = 12
            Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
            '
            'frmEnvioCorreoElectronico
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
            Me.BackColor = System.Drawing.Color.White
            Me.ClientSize = New System.Drawing.Size(734, 330)
            Me.Controls.Add(Me.lblDescripcionTipoEnvio)
            Me.Controls.Add(Me.lblCorreo1)
            Me.Controls.Add(Me.lblCorreo2)
            Me.Controls.Add(Me.lblCorreo3)
            Me.Controls.Add(Me.txtFicheros)
            Me.Controls.Add(Me.lblTamanoFicherosGenerados)
            Me.Controls.Add(Me.lblConstruirCorreo)
            Me.Controls.Add(Me.btnConstruirCorreo)
            Me.Controls.Add(Me.lblAbrirExplorador)
            Me.Controls.Add(Me.btnAbrirExplorador)
            Me.Controls.Add(Me.btnAnterior)
            Me.Controls.Add(Me.btnFinalizar)
            Me.Controls.Add(Me.btnCancelar)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmEnvioCorreoElectronico"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblDescripcionTipoEnvio As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents lblCorreo1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents lblCorreo2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents lblCorreo3 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents txtFicheros As System.Windows.Forms.TextBox
        Friend WithEvents lblTamanoFicherosGenerados As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents lblConstruirCorreo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents btnConstruirCorreo As Galvelor.GARRATRA.Controles.Botones.Boton
        Friend WithEvents lblAbrirExplorador As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Friend WithEvents btnAbrirExplorador As Galvelor.GARRATRA.Controles.Botones.Boton
        Friend WithEvents btnAnterior As Galvelor.GARRATRA.Controles.Botones.Boton
        Friend WithEvents btnFinalizar As Galvelor.GARRATRA.Controles.Botones.Boton
        Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    End Class

End Namespace
