Imports Galvelor.GARRATRA.Controles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioWebSelCertificado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioWebSelCertificado))
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlEspacio = New System.Windows.Forms.Panel()
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.pnlFalloComunicaciones = New System.Windows.Forms.Panel()
        Me.lblFalloComunicaciones = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlAyuda = New System.Windows.Forms.Panel()
        Me.linkConsultaCerts = New System.Windows.Forms.LinkLabel()
        Me.lblConsultaCerts = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.rbCertificadoPersonaFisica = New System.Windows.Forms.RadioButton()
        Me.rbCertificadoPersonaJurifica = New System.Windows.Forms.RadioButton()
        Me.rbTipoCertificado = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.lblDescripcionTipoCertificado = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.BackWorker = New System.ComponentModel.BackgroundWorker()
        Me.pnlBotones.SuspendLayout()
        Me.pnlArriba.SuspendLayout()
        Me.pnlFalloComunicaciones.SuspendLayout()
        Me.pnlAyuda.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.BackColor = System.Drawing.Color.White
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAnterior)
        Me.pnlBotones.Controls.Add(Me.btnSiguiente)
        Me.pnlBotones.Controls.Add(Me.btnFinalizar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBotones.Location = New System.Drawing.Point(10, 287)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(714, 45)
        Me.pnlBotones.TabIndex = 5
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(330, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.btnCancelar.Size = New System.Drawing.Size(77, 35)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Neutro
        '
        'btnAnterior
        '
        Me.btnAnterior.AutoSize = True
        Me.btnAnterior.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAnterior.Imagen = CType(resources.GetObject("btnAnterior.Imagen"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(407, 0)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Padding = New System.Windows.Forms.Padding(20, 10, 0, 0)
        Me.btnAnterior.Size = New System.Drawing.Size(94, 35)
        Me.btnAnterior.TabIndex = 3
        Me.btnAnterior.Text = "Anterior"
        '
        'btnSiguiente
        '
        Me.btnSiguiente.AutoSize = True
        Me.btnSiguiente.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSiguiente.Imagen = CType(resources.GetObject("btnSiguiente.Imagen"), System.Drawing.Image)
        Me.btnSiguiente.Location = New System.Drawing.Point(501, 0)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(20, 10, 10, 0)
        Me.btnSiguiente.Size = New System.Drawing.Size(109, 35)
        Me.btnSiguiente.TabIndex = 4
        Me.btnSiguiente.Text = "Siguiente"
        '
        'btnFinalizar
        '
        Me.btnFinalizar.AutoSize = True
        Me.btnFinalizar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFinalizar.Imagen = CType(resources.GetObject("btnFinalizar.Imagen"), System.Drawing.Image)
        Me.btnFinalizar.Location = New System.Drawing.Point(610, 0)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(20, 10, 10, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(104, 35)
        Me.btnFinalizar.TabIndex = 5
        Me.btnFinalizar.Text = "Finalizar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Principal
        '
        'pnlEspacio
        '
        Me.pnlEspacio.BackColor = System.Drawing.Color.White
        Me.pnlEspacio.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEspacio.Location = New System.Drawing.Point(10, 277)
        Me.pnlEspacio.Name = "pnlEspacio"
        Me.pnlEspacio.Size = New System.Drawing.Size(714, 10)
        Me.pnlEspacio.TabIndex = 9
        '
        'pnlArriba
        '
        Me.pnlArriba.BackColor = System.Drawing.Color.White
        Me.pnlArriba.Controls.Add(Me.pnlFalloComunicaciones)
        Me.pnlArriba.Controls.Add(Me.pnlAyuda)
        Me.pnlArriba.Controls.Add(Me.rbCertificadoPersonaFisica)
        Me.pnlArriba.Controls.Add(Me.rbCertificadoPersonaJurifica)
        Me.pnlArriba.Controls.Add(Me.rbTipoCertificado)
        Me.pnlArriba.Controls.Add(Me.lblDescripcionTipoCertificado)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(714, 267)
        Me.pnlArriba.TabIndex = 4
        '
        'pnlFalloComunicaciones
        '
        Me.pnlFalloComunicaciones.Controls.Add(Me.lblFalloComunicaciones)
        Me.pnlFalloComunicaciones.Location = New System.Drawing.Point(25, 198)
        Me.pnlFalloComunicaciones.Margin = New System.Windows.Forms.Padding(5)
        Me.pnlFalloComunicaciones.Name = "pnlFalloComunicaciones"
        Me.pnlFalloComunicaciones.Size = New System.Drawing.Size(659, 44)
        Me.pnlFalloComunicaciones.TabIndex = 21
        '
        'lblFalloComunicaciones
        '
        Me.lblFalloComunicaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFalloComunicaciones.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFalloComunicaciones.Location = New System.Drawing.Point(0, 0)
        Me.lblFalloComunicaciones.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFalloComunicaciones.Name = "lblFalloComunicaciones"
        Me.lblFalloComunicaciones.Size = New System.Drawing.Size(659, 44)
        Me.lblFalloComunicaciones.TabIndex = 17
        Me.lblFalloComunicaciones.Text = "Atención: no es posible establecer comunicación con el servicio de envío web del " &
    "Organismo Supervisor. Deberá cargar los ficheros de datos manualmente en la web de IT" &
    "W o enviarlos por correo electrónico."
        '
        'pnlAyuda
        '
        Me.pnlAyuda.Controls.Add(Me.linkConsultaCerts)
        Me.pnlAyuda.Controls.Add(Me.lblConsultaCerts)
        Me.pnlAyuda.Location = New System.Drawing.Point(25, 157)
        Me.pnlAyuda.Margin = New System.Windows.Forms.Padding(5)
        Me.pnlAyuda.Name = "pnlAyuda"
        Me.pnlAyuda.Size = New System.Drawing.Size(659, 20)
        Me.pnlAyuda.TabIndex = 20
        '
        'linkConsultaCerts
        '
        Me.linkConsultaCerts.AutoSize = True
        Me.linkConsultaCerts.Dock = System.Windows.Forms.DockStyle.Left
        Me.linkConsultaCerts.Location = New System.Drawing.Point(404, 0)
        Me.linkConsultaCerts.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.linkConsultaCerts.Name = "linkConsultaCerts"
        Me.linkConsultaCerts.Size = New System.Drawing.Size(29, 13)
        Me.linkConsultaCerts.TabIndex = 18
        Me.linkConsultaCerts.TabStop = True
        Me.linkConsultaCerts.Text = "aquí"
        '
        'lblConsultaCerts
        '
        Me.lblConsultaCerts.AutoSize = True
        Me.lblConsultaCerts.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblConsultaCerts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultaCerts.Location = New System.Drawing.Point(0, 0)
        Me.lblConsultaCerts.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblConsultaCerts.Name = "lblConsultaCerts"
        Me.lblConsultaCerts.Size = New System.Drawing.Size(404, 13)
        Me.lblConsultaCerts.TabIndex = 17
        Me.lblConsultaCerts.Text = "Puede consultar los tipos de certificados digitales admitidos por el Organismo " &
    "Supervisor"
        '
        'rbCertificadoPersonaFisica
        '
        Me.rbCertificadoPersonaFisica.AutoSize = True
        Me.rbCertificadoPersonaFisica.Location = New System.Drawing.Point(45, 109)
        Me.rbCertificadoPersonaFisica.Name = "rbCertificadoPersonaFisica"
        Me.rbCertificadoPersonaFisica.Size = New System.Drawing.Size(190, 17)
        Me.rbCertificadoPersonaFisica.TabIndex = 10
        Me.rbCertificadoPersonaFisica.Text = "Certificado digital de persona física"
        Me.rbCertificadoPersonaFisica.UseVisualStyleBackColor = True
        '
        'rbCertificadoPersonaJurifica
        '
        Me.rbCertificadoPersonaJurifica.AutoSize = True
        Me.rbCertificadoPersonaJurifica.Checked = True
        Me.rbCertificadoPersonaJurifica.Location = New System.Drawing.Point(45, 86)
        Me.rbCertificadoPersonaJurifica.Name = "rbCertificadoPersonaJurifica"
        Me.rbCertificadoPersonaJurifica.Size = New System.Drawing.Size(370, 17)
        Me.rbCertificadoPersonaJurifica.TabIndex = 9
        Me.rbCertificadoPersonaJurifica.TabStop = True
        Me.rbCertificadoPersonaJurifica.Text = "Certificado digital de persona jurídica o representante de persona jurídica"
        Me.rbCertificadoPersonaJurifica.UseVisualStyleBackColor = True
        '
        'rbTipoCertificado
        '
        Me.rbTipoCertificado.Location = New System.Drawing.Point(25, 64)
        Me.rbTipoCertificado.Name = "rbTipoCertificado"
        Me.rbTipoCertificado.Size = New System.Drawing.Size(567, 85)
        Me.rbTipoCertificado.TabIndex = 8
        '
        'lblDescripcionTipoCertificado
        '
        Me.lblDescripcionTipoCertificado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcionTipoCertificado.Location = New System.Drawing.Point(22, 3)
        Me.lblDescripcionTipoCertificado.Name = "lblDescripcionTipoCertificado"
        Me.lblDescripcionTipoCertificado.Size = New System.Drawing.Size(662, 71)
        Me.lblDescripcionTipoCertificado.TabIndex = 7
        Me.lblDescripcionTipoCertificado.Text = resources.GetString("lblDescripcionTipoCertificado.Text")
        '
        'BackWorker
        '
        '
        'frmEnvioWebSelCertificado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(734, 333)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlEspacio)
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnvioWebSelCertificado"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envío de ficheros por canal web. Selección de tipo de certificado"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlArriba.PerformLayout()
        Me.pnlFalloComunicaciones.ResumeLayout(False)
        Me.pnlAyuda.ResumeLayout(False)
        Me.pnlAyuda.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBotones As Panel
    Friend WithEvents pnlEspacio As Panel
    Friend WithEvents btnCancelar As Botones.Boton
    Friend WithEvents btnAnterior As Botones.Boton
    Friend WithEvents pnlArriba As Panel
    Friend WithEvents lblDescripcionTipoCertificado As TextBoxes.Etiqueta
    Friend WithEvents btnSiguiente As Botones.Boton
    Friend WithEvents rbTipoCertificado As TextBoxes.TextoRadioButtons
    Friend WithEvents rbCertificadoPersonaFisica As RadioButton
    Friend WithEvents rbCertificadoPersonaJurifica As RadioButton
    Friend WithEvents pnlAyuda As Panel
    Friend WithEvents linkConsultaCerts As LinkLabel
    Friend WithEvents lblConsultaCerts As TextBoxes.Etiqueta
    Friend WithEvents pnlFalloComunicaciones As Panel
    Friend WithEvents lblFalloComunicaciones As TextBoxes.Etiqueta
    Friend WithEvents btnFinalizar As Botones.Boton
    Friend WithEvents BackWorker As System.ComponentModel.BackgroundWorker
End Class
