<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpresa
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private txtDenominacion As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Private txtPaisExpedicion As System.Windows.Forms.ComboBox
    Private txtTipoDocumento As System.Windows.Forms.ComboBox
    Private txtDocumento As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Private txtNacionalidad As System.Windows.Forms.ComboBox
    Private txtDomicilioSocial As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Private txtDatosRegistralesLEI As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlDatos As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel


    Private Sub InitializeComponent()
        Me.txtDenominacion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtPaisExpedicion = New System.Windows.Forms.ComboBox()
        Me.txtTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.txtDocumento = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtNacionalidad = New System.Windows.Forms.ComboBox()
        Me.txtDomicilioSocial = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtDatosRegistralesLEI = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlDatos = New System.Windows.Forms.Panel()
        Me.lblNacionalidad = New System.Windows.Forms.Label()
        Me.lblTipoDoc = New System.Windows.Forms.Label()
        Me.lblPaisExpedicion = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.pnlDatos.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDenominacion
        '
        Me.txtDenominacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDenominacion.Location = New System.Drawing.Point(0, 0)
        Me.txtDenominacion.MostrarErrorProvider = False
        Me.txtDenominacion.Name = "txtDenominacion"
        Me.txtDenominacion.NombreCampo = "Denominación"
        Me.txtDenominacion.Size = New System.Drawing.Size(435, 35)
        Me.txtDenominacion.TabIndex = 2
        Me.txtDenominacion.Titulo = "Denominación:"
        '
        'txtPaisExpedicion
        '
        Me.txtPaisExpedicion.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPaisExpedicion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPaisExpedicion.Location = New System.Drawing.Point(0, 48)
        Me.txtPaisExpedicion.Name = "txtPaisExpedicion"
        Me.txtPaisExpedicion.Size = New System.Drawing.Size(435, 21)
        Me.txtPaisExpedicion.TabIndex = 3
        '
        'txtTipoDocumento
        '
        Me.txtTipoDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtTipoDocumento.Location = New System.Drawing.Point(0, 82)
        Me.txtTipoDocumento.Name = "txtTipoDocumento"
        Me.txtTipoDocumento.Size = New System.Drawing.Size(435, 21)
        Me.txtTipoDocumento.TabIndex = 4
        '
        'txtDocumento
        '
        Me.txtDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDocumento.Location = New System.Drawing.Point(0, 103)
        Me.txtDocumento.MostrarErrorProvider = False
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.NombreCampo = "Documento"
        Me.txtDocumento.Size = New System.Drawing.Size(435, 35)
        Me.txtDocumento.TabIndex = 5
        Me.txtDocumento.Titulo = "Documento:"
        '
        'txtNacionalidad
        '
        Me.txtNacionalidad.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtNacionalidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtNacionalidad.Location = New System.Drawing.Point(0, 151)
        Me.txtNacionalidad.Name = "txtNacionalidad"
        Me.txtNacionalidad.Size = New System.Drawing.Size(435, 21)
        Me.txtNacionalidad.TabIndex = 6
        '
        'txtDomicilioSocial
        '
        Me.txtDomicilioSocial.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDomicilioSocial.Location = New System.Drawing.Point(0, 172)
        Me.txtDomicilioSocial.MostrarErrorProvider = False
        Me.txtDomicilioSocial.Name = "txtDomicilioSocial"
        Me.txtDomicilioSocial.NombreCampo = "Domicilio social"
        Me.txtDomicilioSocial.Size = New System.Drawing.Size(435, 35)
        Me.txtDomicilioSocial.TabIndex = 7
        Me.txtDomicilioSocial.Titulo = "Domicilio social:"
        '
        'txtDatosRegistralesLEI
        '
        Me.txtDatosRegistralesLEI.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDatosRegistralesLEI.Location = New System.Drawing.Point(0, 207)
        Me.txtDatosRegistralesLEI.MostrarErrorProvider = False
        Me.txtDatosRegistralesLEI.Name = "txtDatosRegistralesLEI"
        Me.txtDatosRegistralesLEI.NombreCampo = "Datos Registrales (LEI)"
        Me.txtDatosRegistralesLEI.Size = New System.Drawing.Size(435, 35)
        Me.txtDatosRegistralesLEI.TabIndex = 8
        Me.txtDatosRegistralesLEI.Titulo = "Datos Registrales (LEI):"
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(269, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Ejecutar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(350, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'pnlDatos
        '
        Me.pnlDatos.Controls.Add(Me.txtDatosRegistralesLEI)
        Me.pnlDatos.Controls.Add(Me.txtDomicilioSocial)
        Me.pnlDatos.Controls.Add(Me.txtNacionalidad)
        Me.pnlDatos.Controls.Add(Me.lblNacionalidad)
        Me.pnlDatos.Controls.Add(Me.txtDocumento)
        Me.pnlDatos.Controls.Add(Me.txtTipoDocumento)
        Me.pnlDatos.Controls.Add(Me.lblTipoDoc)
        Me.pnlDatos.Controls.Add(Me.txtPaisExpedicion)
        Me.pnlDatos.Controls.Add(Me.lblPaisExpedicion)
        Me.pnlDatos.Controls.Add(Me.txtDenominacion)
        Me.pnlDatos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDatos.Location = New System.Drawing.Point(8, 8)
        Me.pnlDatos.Name = "pnlDatos"
        Me.pnlDatos.Size = New System.Drawing.Size(435, 374)
        Me.pnlDatos.TabIndex = 10
        '
        'lblNacionalidad
        '
        Me.lblNacionalidad.AutoSize = True
        Me.lblNacionalidad.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNacionalidad.Location = New System.Drawing.Point(0, 138)
        Me.lblNacionalidad.Name = "lblNacionalidad"
        Me.lblNacionalidad.Size = New System.Drawing.Size(71, 13)
        Me.lblNacionalidad.TabIndex = 10
        Me.lblNacionalidad.Text = "Nacionalidad:"
        '
        'lblTipoDoc
        '
        Me.lblTipoDoc.AutoSize = True
        Me.lblTipoDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTipoDoc.Location = New System.Drawing.Point(0, 69)
        Me.lblTipoDoc.Name = "lblTipoDoc"
        Me.lblTipoDoc.Size = New System.Drawing.Size(87, 13)
        Me.lblTipoDoc.TabIndex = 11
        Me.lblTipoDoc.Text = "Tipo documento:"
        '
        'lblPaisExpedicion
        '
        Me.lblPaisExpedicion.AutoSize = True
        Me.lblPaisExpedicion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPaisExpedicion.Location = New System.Drawing.Point(0, 35)
        Me.lblPaisExpedicion.Name = "lblPaisExpedicion"
        Me.lblPaisExpedicion.Size = New System.Drawing.Size(99, 13)
        Me.lblPaisExpedicion.TabIndex = 9
        Me.lblPaisExpedicion.Text = "Pais de expedicion:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(8, 339)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlBotones.Size = New System.Drawing.Size(435, 43)
        Me.pnlBotones.TabIndex = 11
        '
        'frmEmpresa
        '
        Me.ClientSize = New System.Drawing.Size(451, 390)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlDatos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmpresa"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "Datos de Empresa"
        Me.pnlDatos.ResumeLayout(False)
        Me.pnlDatos.PerformLayout()
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPaisExpedicion As System.Windows.Forms.Label
    Friend WithEvents lblNacionalidad As System.Windows.Forms.Label
    Friend WithEvents lblTipoDoc As System.Windows.Forms.Label
End Class
