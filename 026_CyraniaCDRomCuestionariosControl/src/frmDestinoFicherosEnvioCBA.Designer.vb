<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDestinoFicherosEnvioCBA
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDestinoFicherosEnvioCBA))
		Me.txtDirectorioDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero()
		Me.pnlArriba = New System.Windows.Forms.Panel()
		Me.pnlResumenDepuracion = New System.Windows.Forms.Panel()
		Me.UsrResumenDepuracion = New Cyrania.CDRom.Cuestionarios.Controles.usrResumenDepuracion()
		Me.pnlSeleccionTrimestre = New System.Windows.Forms.Panel()
		Me.pnlDirectorioDestino = New System.Windows.Forms.Panel()
		Me.lblDirectorioDestino = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
		Me.pnlBotones = New System.Windows.Forms.Panel()
		Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.pnlEspacio = New System.Windows.Forms.Panel()
		Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
		Me.pnlArriba.SuspendLayout()
		Me.pnlResumenDepuracion.SuspendLayout()
		Me.pnlDirectorioDestino.SuspendLayout()
		Me.pnlBotones.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtDirectorioDestino
		'
		Me.txtDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
		Me.txtDirectorioDestino.Location = New System.Drawing.Point(0, 55)
		Me.txtDirectorioDestino.MostrarErrorProvider = False
		Me.txtDirectorioDestino.MostrarMarcaObligatorio = False
		Me.txtDirectorioDestino.MostrarTitulo = False
		Me.txtDirectorioDestino.Name = "txtDirectorioDestino"
		Me.txtDirectorioDestino.NombreCampo = "Seleccione el directorio destino de los ficheros de envío. Puede seleccionar otr" &
   "a unidad y/o directorio pulsando el botón 'Examinar'."
		Me.txtDirectorioDestino.Padding = New System.Windows.Forms.Padding(5)
		Me.txtDirectorioDestino.Size = New System.Drawing.Size(712, 31)
		Me.txtDirectorioDestino.TabIndex = 3
		Me.txtDirectorioDestino.TabStop = False
		Me.txtDirectorioDestino.Text = "txtDirectorioDestino"
		Me.txtDirectorioDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Examinar_Carpeta_16x16
		'
		'pnlArriba
		'
		Me.pnlArriba.BackColor = System.Drawing.Color.White
		Me.pnlArriba.Controls.Add(Me.pnlResumenDepuracion)
		Me.pnlArriba.Controls.Add(Me.pnlSeleccionTrimestre)
		Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
		Me.pnlArriba.Name = "pnlArriba"
		Me.pnlArriba.Size = New System.Drawing.Size(714, 160)
		Me.pnlArriba.TabIndex = 4
		'
		'pnlResumenDepuracion
		'
		Me.pnlResumenDepuracion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlResumenDepuracion.Controls.Add(Me.UsrResumenDepuracion)
		Me.pnlResumenDepuracion.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnlResumenDepuracion.Location = New System.Drawing.Point(206, 0)
		Me.pnlResumenDepuracion.Name = "pnlResumenDepuracion"
		Me.pnlResumenDepuracion.Size = New System.Drawing.Size(508, 160)
		Me.pnlResumenDepuracion.TabIndex = 8
		'
		'UsrResumenDepuracion
		'
		Me.UsrResumenDepuracion.BackColor = System.Drawing.Color.White
		Me.UsrResumenDepuracion.Dock = System.Windows.Forms.DockStyle.Fill
		Me.UsrResumenDepuracion.Location = New System.Drawing.Point(0, 0)
		Me.UsrResumenDepuracion.Name = "UsrResumenDepuracion"
		Me.UsrResumenDepuracion.Padding = New System.Windows.Forms.Padding(10)
		Me.UsrResumenDepuracion.Size = New System.Drawing.Size(506, 158)
		Me.UsrResumenDepuracion.TabIndex = 7
		'
		'pnlSeleccionTrimestre
		'
		Me.pnlSeleccionTrimestre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlSeleccionTrimestre.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnlSeleccionTrimestre.Location = New System.Drawing.Point(0, 0)
		Me.pnlSeleccionTrimestre.Name = "pnlSeleccionTrimestre"
		Me.pnlSeleccionTrimestre.Size = New System.Drawing.Size(200, 160)
		Me.pnlSeleccionTrimestre.TabIndex = 8
		'
		'pnlDirectorioDestino
		'
		Me.pnlDirectorioDestino.BackColor = System.Drawing.Color.White
		Me.pnlDirectorioDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlDirectorioDestino.Controls.Add(Me.txtDirectorioDestino)
		Me.pnlDirectorioDestino.Controls.Add(Me.lblDirectorioDestino)
		Me.pnlDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlDirectorioDestino.Location = New System.Drawing.Point(10, 187)
		Me.pnlDirectorioDestino.Name = "pnlDirectorioDestino"
		Me.pnlDirectorioDestino.Size = New System.Drawing.Size(714, 100)
		Me.pnlDirectorioDestino.TabIndex = 6
		'
		'lblDirectorioDestino
		'
		Me.lblDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblDirectorioDestino.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDirectorioDestino.Location = New System.Drawing.Point(0, 0)
		Me.lblDirectorioDestino.Name = "lblDirectorioDestino"
		Me.lblDirectorioDestino.Padding = New System.Windows.Forms.Padding(5)
		Me.lblDirectorioDestino.Size = New System.Drawing.Size(712, 55)
		Me.lblDirectorioDestino.TabIndex = 4
		Me.lblDirectorioDestino.Text = "Seleccione el directorio destino de los ficheros de envío. Puede seleccionar otra" &
   " unidad y/o directorio pulsando el botón 'Examinar'."
		'
		'pnlBotones
		'
		Me.pnlBotones.BackColor = System.Drawing.Color.White
		Me.pnlBotones.Controls.Add(Me.btnCancelar)
		Me.pnlBotones.Controls.Add(Me.btnSiguiente)
		Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlBotones.Location = New System.Drawing.Point(10, 287)
		Me.pnlBotones.Name = "pnlBotones"
		Me.pnlBotones.Size = New System.Drawing.Size(714, 51)
		Me.pnlBotones.TabIndex = 5
		'
		'btnCancelar
		'
		Me.btnCancelar.AutoSize = True
		Me.btnCancelar.CausesValidation = False
		Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnCancelar.Location = New System.Drawing.Point(528, 0)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
		Me.btnCancelar.Size = New System.Drawing.Size(77, 35)
		Me.btnCancelar.TabIndex = 2
		Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar_16x16
		'
		'btnSiguiente
		'
		Me.btnSiguiente.AutoSize = True
		Me.btnSiguiente.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnSiguiente.Imagen = CType(resources.GetObject("btnSiguiente.Imagen"), System.Drawing.Image)
		Me.btnSiguiente.Location = New System.Drawing.Point(605, 0)
		Me.btnSiguiente.Name = "btnSiguiente"
		Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(20, 10, 10, 0)
		Me.btnSiguiente.Size = New System.Drawing.Size(109, 35)
		Me.btnSiguiente.TabIndex = 3
		Me.btnSiguiente.Text = "Siguiente"
		'
		'pnlEspacio
		'
		Me.pnlEspacio.BackColor = System.Drawing.Color.White
		Me.pnlEspacio.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlEspacio.Location = New System.Drawing.Point(10, 170)
		Me.pnlEspacio.Name = "pnlEspacio"
		Me.pnlEspacio.Size = New System.Drawing.Size(714, 17)
		Me.pnlEspacio.TabIndex = 9
		'
		'frmDestinoFicherosEnvioCBA
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(734, 333)
		Me.Controls.Add(Me.pnlBotones)
		Me.Controls.Add(Me.pnlDirectorioDestino)
		Me.Controls.Add(Me.pnlEspacio)
		Me.Controls.Add(Me.pnlArriba)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDestinoFicherosEnvioCBA"
		Me.Padding = New System.Windows.Forms.Padding(10)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Obtención de los ficheros de envío"
		Me.pnlArriba.ResumeLayout(False)
		Me.pnlResumenDepuracion.ResumeLayout(False)
		Me.pnlDirectorioDestino.ResumeLayout(False)
		Me.pnlBotones.ResumeLayout(False)
		Me.pnlBotones.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents txtDirectorioDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
	Friend WithEvents pnlArriba As Panel
	Friend WithEvents pnlBotones As Panel
	Friend WithEvents pnlDirectorioDestino As Panel
	Friend WithEvents lblDirectorioDestino As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
	Friend WithEvents pnlResumenDepuracion As Panel
	Friend WithEvents UsrResumenDepuracion As usrResumenDepuracion
	Friend WithEvents pnlSeleccionTrimestre As Panel
	Friend WithEvents pnlEspacio As Panel
	Friend WithEvents dlgFolder As FolderBrowserDialog
	Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
	Friend WithEvents btnSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
