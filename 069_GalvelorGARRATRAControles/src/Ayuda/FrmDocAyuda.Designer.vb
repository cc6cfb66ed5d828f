Namespace Ayuda
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDocAyuda
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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
		Me.pnlBotones = New System.Windows.Forms.Panel()
		Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.pnlContenido = New System.Windows.Forms.Panel()
		Me.pnlBotones.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlBotones
		'
		Me.pnlBotones.Controls.Add(Me.btnAceptar)
		Me.pnlBotones.Controls.Add(Me.btnCancelar)
		Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlBotones.Location = New System.Drawing.Point(8, 318)
		Me.pnlBotones.Name = "pnlBotones"
		Me.pnlBotones.Size = New System.Drawing.Size(609, 36)
		Me.pnlBotones.TabIndex = 0
		'
		'btnAceptar
		'
		Me.btnAceptar.AutoSize = True
		Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnAceptar.Location = New System.Drawing.Point(443, 0)
		Me.btnAceptar.Name = "btnAceptar"
		Me.btnAceptar.Padding = New System.Windows.Forms.Padding(8, 8, 0, 0)
		Me.btnAceptar.Size = New System.Drawing.Size(81, 33)
		Me.btnAceptar.TabIndex = 1
		Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
		'
		'btnCancelar
		'
		Me.btnCancelar.AutoSize = True
		Me.btnCancelar.CausesValidation = False
		Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnCancelar.Location = New System.Drawing.Point(524, 0)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.Padding = New System.Windows.Forms.Padding(8, 8, 0, 0)
		Me.btnCancelar.Size = New System.Drawing.Size(85, 33)
		Me.btnCancelar.TabIndex = 0
		Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
		'
		'pnlContenido
		'
		Me.pnlContenido.AutoScroll = True
		Me.pnlContenido.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlContenido.Location = New System.Drawing.Point(8, 8)
		Me.pnlContenido.Name = "pnlContenido"
		Me.pnlContenido.Size = New System.Drawing.Size(609, 310)
		Me.pnlContenido.TabIndex = 1
		'
		'FrmDocAyuda
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(625, 362)
		Me.Controls.Add(Me.pnlContenido)
		Me.Controls.Add(Me.pnlBotones)
		Me.Name = "FrmDocAyuda"
		Me.Padding = New System.Windows.Forms.Padding(8)
		Me.Text = "Ayuda"
		Me.pnlBotones.ResumeLayout(False)
		Me.pnlBotones.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents pnlBotones As System.Windows.Forms.Panel
	Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
	Friend WithEvents pnlContenido As System.Windows.Forms.Panel
	Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
End Namespace
