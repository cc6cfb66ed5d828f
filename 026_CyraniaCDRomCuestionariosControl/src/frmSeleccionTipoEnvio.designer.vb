<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionTipoEnvio
    Inherits System.Windows.Forms.Form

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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionTipoEnvio))
		Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.pnlArriba = New System.Windows.Forms.Panel()
		Me.pnlResumenDepuracion = New System.Windows.Forms.Panel()
		Me.lblDescripcionTipoEnvio = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
		Me.pnlSeleccionTrimestre = New System.Windows.Forms.Panel()
		Me.rbCorreoElectronico = New System.Windows.Forms.RadioButton()
		Me.rbCanalWeb = New System.Windows.Forms.RadioButton()
		Me.lblTipoEnvio = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
		Me.rbTipoEnvio = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
		Me.pnlDirectorioDestino = New System.Windows.Forms.Panel()
		Me.lblTamanoFicheroZIP = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
		Me.pnlBotones = New System.Windows.Forms.Panel()
		Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
		Me.pnlEspacio = New System.Windows.Forms.Panel()
		Me.pnlArriba.SuspendLayout()
		Me.pnlResumenDepuracion.SuspendLayout()
		Me.pnlSeleccionTrimestre.SuspendLayout()
		Me.pnlDirectorioDestino.SuspendLayout()
		Me.pnlBotones.SuspendLayout()
		Me.SuspendLayout()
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
		Me.btnSiguiente.TabIndex = 1
		Me.btnSiguiente.Text = "Siguiente"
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
		Me.pnlResumenDepuracion.Controls.Add(Me.lblDescripcionTipoEnvio)
		Me.pnlResumenDepuracion.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnlResumenDepuracion.Location = New System.Drawing.Point(206, 0)
		Me.pnlResumenDepuracion.Name = "pnlResumenDepuracion"
		Me.pnlResumenDepuracion.Size = New System.Drawing.Size(508, 160)
		Me.pnlResumenDepuracion.TabIndex = 8
		'
		'lblDescripcionTipoEnvio
		'
		Me.lblDescripcionTipoEnvio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescripcionTipoEnvio.Location = New System.Drawing.Point(21, 15)
		Me.lblDescripcionTipoEnvio.Name = "lblDescripcionTipoEnvio"
		Me.lblDescripcionTipoEnvio.Size = New System.Drawing.Size(482, 129)
		Me.lblDescripcionTipoEnvio.TabIndex = 6
		Me.lblDescripcionTipoEnvio.Text = resources.GetString("lblDescripcionTipoEnvio.Text")
		'
		'pnlSeleccionTrimestre
		'
		Me.pnlSeleccionTrimestre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlSeleccionTrimestre.Controls.Add(Me.rbCorreoElectronico)
		Me.pnlSeleccionTrimestre.Controls.Add(Me.rbCanalWeb)
		Me.pnlSeleccionTrimestre.Controls.Add(Me.lblTipoEnvio)
		Me.pnlSeleccionTrimestre.Controls.Add(Me.rbTipoEnvio)
		Me.pnlSeleccionTrimestre.Dock = System.Windows.Forms.DockStyle.Left
		Me.pnlSeleccionTrimestre.Location = New System.Drawing.Point(0, 0)
		Me.pnlSeleccionTrimestre.Name = "pnlSeleccionTrimestre"
		Me.pnlSeleccionTrimestre.Size = New System.Drawing.Size(200, 160)
		Me.pnlSeleccionTrimestre.TabIndex = 8
		'
		'rbCorreoElectronico
		'
		Me.rbCorreoElectronico.AutoSize = True
		Me.rbCorreoElectronico.Location = New System.Drawing.Point(38, 61)
		Me.rbCorreoElectronico.Name = "rbCorreoElectronico"
		Me.rbCorreoElectronico.Size = New System.Drawing.Size(111, 17)
		Me.rbCorreoElectronico.TabIndex = 7
		Me.rbCorreoElectronico.Text = "Correo electrónico"
		Me.rbCorreoElectronico.UseVisualStyleBackColor = True
		'
		'rbCanalWeb
		'
		Me.rbCanalWeb.AutoSize = True
		Me.rbCanalWeb.Checked = True
		Me.rbCanalWeb.Location = New System.Drawing.Point(38, 37)
		Me.rbCanalWeb.Name = "rbCanalWeb"
		Me.rbCanalWeb.Size = New System.Drawing.Size(48, 17)
		Me.rbCanalWeb.TabIndex = 6
		Me.rbCanalWeb.TabStop = True
		Me.rbCanalWeb.Text = "Web"
		Me.rbCanalWeb.UseVisualStyleBackColor = True
		'
		'lblTipoEnvio
		'
		Me.lblTipoEnvio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTipoEnvio.Location = New System.Drawing.Point(9, 103)
		Me.lblTipoEnvio.Name = "lblTipoEnvio"
		Me.lblTipoEnvio.Size = New System.Drawing.Size(180, 41)
		Me.lblTipoEnvio.TabIndex = 5
		Me.lblTipoEnvio.Text = "Por favor, seleccione un canal para enviar los ficheros de datos generados a la Ce" & _
    "ntral de Balances."
		'
		'rbTipoEnvio
		'
		Me.rbTipoEnvio.Location = New System.Drawing.Point(38, 15)
		Me.rbTipoEnvio.Name = "rbTipoEnvio"
		Me.rbTipoEnvio.Size = New System.Drawing.Size(113, 85)
		Me.rbTipoEnvio.TabIndex = 4
		'
		'pnlDirectorioDestino
		'
		Me.pnlDirectorioDestino.BackColor = System.Drawing.Color.White
		Me.pnlDirectorioDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlDirectorioDestino.Controls.Add(Me.lblTamanoFicheroZIP)
		Me.pnlDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlDirectorioDestino.Location = New System.Drawing.Point(10, 187)
		Me.pnlDirectorioDestino.Name = "pnlDirectorioDestino"
		Me.pnlDirectorioDestino.Size = New System.Drawing.Size(714, 100)
		Me.pnlDirectorioDestino.TabIndex = 6
		'
		'lblTamanoFicheroZIP
		'
		Me.lblTamanoFicheroZIP.AutoSize = True
		Me.lblTamanoFicheroZIP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTamanoFicheroZIP.Location = New System.Drawing.Point(9, 12)
		Me.lblTamanoFicheroZIP.Name = "lblTamanoFicheroZIP"
		Me.lblTamanoFicheroZIP.Size = New System.Drawing.Size(19, 13)
		Me.lblTamanoFicheroZIP.TabIndex = 21
		Me.lblTamanoFicheroZIP.Text = "---"
		'
		'pnlBotones
		'
		Me.pnlBotones.BackColor = System.Drawing.Color.White
		Me.pnlBotones.Controls.Add(Me.btnCancelar)
		Me.pnlBotones.Controls.Add(Me.btnAnterior)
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
		Me.btnCancelar.Location = New System.Drawing.Point(434, 0)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
		Me.btnCancelar.Size = New System.Drawing.Size(77, 35)
		Me.btnCancelar.TabIndex = 2
		Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.boton.TipologiaBoton.Cancelar
		'
		'btnAnterior
		'
		Me.btnAnterior.AutoSize = True
		Me.btnAnterior.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnAnterior.Imagen = CType(resources.GetObject("btnAnterior.Imagen"), System.Drawing.Image)
		Me.btnAnterior.Location = New System.Drawing.Point(511, 0)
		Me.btnAnterior.Name = "btnAnterior"
		Me.btnAnterior.Padding = New System.Windows.Forms.Padding(20, 10, 0, 0)
		Me.btnAnterior.Size = New System.Drawing.Size(94, 35)
		Me.btnAnterior.TabIndex = 3
		Me.btnAnterior.Text = "Anterior"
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
		'frmSeleccionTipoEnvio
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
		Me.Name = "frmSeleccionTipoEnvio"
		Me.Padding = New System.Windows.Forms.Padding(10)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Selección del tipo de envío"
		Me.pnlArriba.ResumeLayout(False)
		Me.pnlResumenDepuracion.ResumeLayout(False)
		Me.pnlSeleccionTrimestre.ResumeLayout(False)
		Me.pnlSeleccionTrimestre.PerformLayout()
		Me.pnlDirectorioDestino.ResumeLayout(False)
		Me.pnlDirectorioDestino.PerformLayout()
		Me.pnlBotones.ResumeLayout(False)
		Me.pnlBotones.PerformLayout()
		Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlDirectorioDestino As System.Windows.Forms.Panel
    Friend WithEvents pnlResumenDepuracion As System.Windows.Forms.Panel
    Friend WithEvents pnlSeleccionTrimestre As System.Windows.Forms.Panel
    Friend WithEvents pnlEspacio As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAnterior As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblTipoEnvio As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents rbTipoEnvio As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbCorreoElectronico As System.Windows.Forms.RadioButton
    Friend WithEvents rbCanalWeb As System.Windows.Forms.RadioButton
    Friend WithEvents lblDescripcionTipoEnvio As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblTamanoFicheroZIP As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
End Class
