<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmarEnvio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmarEnvio))
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblDatosFacturacion = New System.Windows.Forms.Label()
        Me.grpDatosSolicitud = New System.Windows.Forms.GroupBox()
        Me.txtObjeto = New System.Windows.Forms.TextBox()
        Me.lblObjeto = New System.Windows.Forms.Label()
        Me.txtCodigoRegistro = New System.Windows.Forms.TextBox()
        Me.lblCodigoRegistro = New System.Windows.Forms.Label()
        Me.txtTipoSolicitud = New System.Windows.Forms.TextBox()
        Me.lblTipoSolicitud = New System.Windows.Forms.Label()
        Me.txtIdTramite = New System.Windows.Forms.TextBox()
        Me.lblIdTramite = New System.Windows.Forms.Label()
        Me.grpSeleccionarDatos = New System.Windows.Forms.GroupBox()
        Me.lblUsarOtrosDatosFacturacion = New System.Windows.Forms.Label()
        Me.chkUsarOtrosDatosFacturacion = New System.Windows.Forms.CheckBox()
        Me.txtDatosFacturacion = New System.Windows.Forms.TextBox()
        Me.cboPresentante = New System.Windows.Forms.ComboBox()
        Me.lblPresentante = New System.Windows.Forms.Label()
        Me.lblSolicitaRetencion = New System.Windows.Forms.Label()
        Me.cboSolicitaRetencion = New System.Windows.Forms.ComboBox()
        Me.grpPresentantePendiente = New System.Windows.Forms.GroupBox()
        Me.lblPresentanteJuridicaDenominacion = New System.Windows.Forms.Label()
        Me.lblPresentanteCorreoElectronico = New System.Windows.Forms.Label()
        Me.txtPresentanteJuridicaDenominacion = New System.Windows.Forms.TextBox()
        Me.txtPresentanteCorreoElectronico = New System.Windows.Forms.TextBox()
        Me.lblPresentanteFisicaApellidos = New System.Windows.Forms.Label()
        Me.txtPresentanteFisicaApellidos = New System.Windows.Forms.TextBox()
        Me.lblPresentanteFisicaNombre = New System.Windows.Forms.Label()
        Me.txtPresentanteFisicaNombre = New System.Windows.Forms.TextBox()
        Me.grpFirma = New System.Windows.Forms.GroupBox()
        Me.txtFirmaMensaje = New System.Windows.Forms.TextBox()
        Me.lblFirmaMensaje = New System.Windows.Forms.Label()
        Me.txtFirmaFicheros = New System.Windows.Forms.TextBox()
        Me.lblFirmaFicheros = New System.Windows.Forms.Label()
        Me.lblSoloUnCertificado = New System.Windows.Forms.Label()
        Me.lblgrpFimaSoloUnCertificado = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.grpFacturacion = New System.Windows.Forms.GroupBox()
        Me.lblFacDenominacionSocial = New System.Windows.Forms.Label()
        Me.cboFacTipoPersona = New System.Windows.Forms.ComboBox()
        Me.lblFacTipoPersona = New System.Windows.Forms.Label()
        Me.lblFacMunicipio = New System.Windows.Forms.Label()
        Me.cboFacMunicipio = New System.Windows.Forms.ComboBox()
        Me.lblFacProvincia = New System.Windows.Forms.Label()
        Me.cboFacProvincia = New System.Windows.Forms.ComboBox()
        Me.lblFacNombre = New System.Windows.Forms.Label()
        Me.lblFacCodigoPostal = New System.Windows.Forms.Label()
        Me.txtFacCodigoPostal = New System.Windows.Forms.TextBox()
        Me.lblFacDireccion = New System.Windows.Forms.Label()
        Me.txtFacDireccion = New System.Windows.Forms.TextBox()
        Me.txtFacApellidos = New System.Windows.Forms.TextBox()
        Me.lblFacApellidos = New System.Windows.Forms.Label()
        Me.lblFacNumeroDocumento = New System.Windows.Forms.Label()
        Me.txtFacNumeroDocumento = New System.Windows.Forms.TextBox()
        Me.cboFacTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.lblFacTipoDocumento = New System.Windows.Forms.Label()
        Me.txtFacNombre = New System.Windows.Forms.TextBox()
        Me.grpDatosSolicitud.SuspendLayout()
        Me.grpSeleccionarDatos.SuspendLayout()
        Me.grpPresentantePendiente.SuspendLayout()
        Me.grpFirma.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.grpFacturacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(17, 0)
        Me.btnAceptar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(100, 41)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "Acept"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(748, 0)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(107, 41)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancel"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'lblDatosFacturacion
        '
        Me.lblDatosFacturacion.AutoSize = True
        Me.lblDatosFacturacion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatosFacturacion.Location = New System.Drawing.Point(16, 50)
        Me.lblDatosFacturacion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatosFacturacion.Name = "lblDatosFacturacion"
        Me.lblDatosFacturacion.Size = New System.Drawing.Size(51, 17)
        Me.lblDatosFacturacion.TabIndex = 3
        Me.lblDatosFacturacion.Text = "Label1"
        '
        'grpDatosSolicitud
        '
        Me.grpDatosSolicitud.Controls.Add(Me.txtObjeto)
        Me.grpDatosSolicitud.Controls.Add(Me.lblObjeto)
        Me.grpDatosSolicitud.Controls.Add(Me.txtCodigoRegistro)
        Me.grpDatosSolicitud.Controls.Add(Me.lblCodigoRegistro)
        Me.grpDatosSolicitud.Controls.Add(Me.txtTipoSolicitud)
        Me.grpDatosSolicitud.Controls.Add(Me.lblTipoSolicitud)
        Me.grpDatosSolicitud.Controls.Add(Me.txtIdTramite)
        Me.grpDatosSolicitud.Controls.Add(Me.lblIdTramite)
        Me.grpDatosSolicitud.ForeColor = System.Drawing.Color.Maroon
        Me.grpDatosSolicitud.Location = New System.Drawing.Point(16, 6)
        Me.grpDatosSolicitud.Margin = New System.Windows.Forms.Padding(4)
        Me.grpDatosSolicitud.Name = "grpDatosSolicitud"
        Me.grpDatosSolicitud.Padding = New System.Windows.Forms.Padding(4)
        Me.grpDatosSolicitud.Size = New System.Drawing.Size(863, 83)
        Me.grpDatosSolicitud.TabIndex = 0
        Me.grpDatosSolicitud.TabStop = False
        Me.grpDatosSolicitud.Text = "Soli"
        '
        'txtObjeto
        '
        Me.txtObjeto.Location = New System.Drawing.Point(144, 51)
        Me.txtObjeto.Margin = New System.Windows.Forms.Padding(4)
        Me.txtObjeto.Name = "txtObjeto"
        Me.txtObjeto.ReadOnly = True
        Me.txtObjeto.Size = New System.Drawing.Size(711, 22)
        Me.txtObjeto.TabIndex = 22
        Me.txtObjeto.TabStop = False
        '
        'lblObjeto
        '
        Me.lblObjeto.AutoSize = True
        Me.lblObjeto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblObjeto.Location = New System.Drawing.Point(15, 55)
        Me.lblObjeto.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblObjeto.Name = "lblObjeto"
        Me.lblObjeto.Size = New System.Drawing.Size(51, 17)
        Me.lblObjeto.TabIndex = 23
        Me.lblObjeto.Text = "Label1"
        '
        'txtCodigoRegistro
        '
        Me.txtCodigoRegistro.Location = New System.Drawing.Point(561, 19)
        Me.txtCodigoRegistro.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCodigoRegistro.Name = "txtCodigoRegistro"
        Me.txtCodigoRegistro.ReadOnly = True
        Me.txtCodigoRegistro.Size = New System.Drawing.Size(71, 22)
        Me.txtCodigoRegistro.TabIndex = 20
        Me.txtCodigoRegistro.TabStop = False
        '
        'lblCodigoRegistro
        '
        Me.lblCodigoRegistro.AutoSize = True
        Me.lblCodigoRegistro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodigoRegistro.Location = New System.Drawing.Point(444, 23)
        Me.lblCodigoRegistro.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCodigoRegistro.Name = "lblCodigoRegistro"
        Me.lblCodigoRegistro.Size = New System.Drawing.Size(109, 17)
        Me.lblCodigoRegistro.TabIndex = 21
        Me.lblCodigoRegistro.Text = "Código Registro"
        Me.lblCodigoRegistro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTipoSolicitud
        '
        Me.txtTipoSolicitud.Location = New System.Drawing.Point(144, 19)
        Me.txtTipoSolicitud.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTipoSolicitud.Name = "txtTipoSolicitud"
        Me.txtTipoSolicitud.ReadOnly = True
        Me.txtTipoSolicitud.Size = New System.Drawing.Size(195, 22)
        Me.txtTipoSolicitud.TabIndex = 18
        Me.txtTipoSolicitud.TabStop = False
        '
        'lblTipoSolicitud
        '
        Me.lblTipoSolicitud.AutoSize = True
        Me.lblTipoSolicitud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipoSolicitud.Location = New System.Drawing.Point(15, 23)
        Me.lblTipoSolicitud.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTipoSolicitud.Name = "lblTipoSolicitud"
        Me.lblTipoSolicitud.Size = New System.Drawing.Size(50, 17)
        Me.lblTipoSolicitud.TabIndex = 19
        Me.lblTipoSolicitud.Text = "Tip sol"
        '
        'txtIdTramite
        '
        Me.txtIdTramite.Location = New System.Drawing.Point(729, 19)
        Me.txtIdTramite.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIdTramite.Name = "txtIdTramite"
        Me.txtIdTramite.ReadOnly = True
        Me.txtIdTramite.Size = New System.Drawing.Size(126, 22)
        Me.txtIdTramite.TabIndex = 16
        Me.txtIdTramite.TabStop = False
        '
        'lblIdTramite
        '
        Me.lblIdTramite.AutoSize = True
        Me.lblIdTramite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIdTramite.Location = New System.Drawing.Point(641, 23)
        Me.lblIdTramite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIdTramite.Name = "lblIdTramite"
        Me.lblIdTramite.Size = New System.Drawing.Size(85, 17)
        Me.lblIdTramite.TabIndex = 17
        Me.lblIdTramite.Text = "Identificador"
        Me.lblIdTramite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpSeleccionarDatos
        '
        Me.grpSeleccionarDatos.Controls.Add(Me.lblUsarOtrosDatosFacturacion)
        Me.grpSeleccionarDatos.Controls.Add(Me.chkUsarOtrosDatosFacturacion)
        Me.grpSeleccionarDatos.Controls.Add(Me.txtDatosFacturacion)
        Me.grpSeleccionarDatos.Controls.Add(Me.cboPresentante)
        Me.grpSeleccionarDatos.Controls.Add(Me.lblPresentante)
        Me.grpSeleccionarDatos.Controls.Add(Me.lblSolicitaRetencion)
        Me.grpSeleccionarDatos.Controls.Add(Me.lblDatosFacturacion)
        Me.grpSeleccionarDatos.Controls.Add(Me.cboSolicitaRetencion)
        Me.grpSeleccionarDatos.ForeColor = System.Drawing.Color.Maroon
        Me.grpSeleccionarDatos.Location = New System.Drawing.Point(17, 167)
        Me.grpSeleccionarDatos.Margin = New System.Windows.Forms.Padding(4)
        Me.grpSeleccionarDatos.Name = "grpSeleccionarDatos"
        Me.grpSeleccionarDatos.Padding = New System.Windows.Forms.Padding(4)
        Me.grpSeleccionarDatos.Size = New System.Drawing.Size(863, 106)
        Me.grpSeleccionarDatos.TabIndex = 2
        Me.grpSeleccionarDatos.TabStop = False
        Me.grpSeleccionarDatos.Text = "Presen y Factu"
        '
        'lblUsarOtrosDatosFacturacion
        '
        Me.lblUsarOtrosDatosFacturacion.AutoSize = True
        Me.lblUsarOtrosDatosFacturacion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsarOtrosDatosFacturacion.Location = New System.Drawing.Point(224, 79)
        Me.lblUsarOtrosDatosFacturacion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUsarOtrosDatosFacturacion.Name = "lblUsarOtrosDatosFacturacion"
        Me.lblUsarOtrosDatosFacturacion.Size = New System.Drawing.Size(207, 17)
        Me.lblUsarOtrosDatosFacturacion.TabIndex = 12
        Me.lblUsarOtrosDatosFacturacion.Text = "Usar otros datos de facturación"
        '
        'chkUsarOtrosDatosFacturacion
        '
        Me.chkUsarOtrosDatosFacturacion.AutoSize = True
        Me.chkUsarOtrosDatosFacturacion.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUsarOtrosDatosFacturacion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUsarOtrosDatosFacturacion.Location = New System.Drawing.Point(438, 80)
        Me.chkUsarOtrosDatosFacturacion.Name = "chkUsarOtrosDatosFacturacion"
        Me.chkUsarOtrosDatosFacturacion.Size = New System.Drawing.Size(18, 17)
        Me.chkUsarOtrosDatosFacturacion.TabIndex = 3
        Me.chkUsarOtrosDatosFacturacion.UseVisualStyleBackColor = True
        '
        'txtDatosFacturacion
        '
        Me.txtDatosFacturacion.Location = New System.Drawing.Point(143, 45)
        Me.txtDatosFacturacion.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDatosFacturacion.Name = "txtDatosFacturacion"
        Me.txtDatosFacturacion.ReadOnly = True
        Me.txtDatosFacturacion.Size = New System.Drawing.Size(712, 22)
        Me.txtDatosFacturacion.TabIndex = 1
        Me.txtDatosFacturacion.TabStop = False
        '
        'cboPresentante
        '
        Me.cboPresentante.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPresentante.FormattingEnabled = True
        Me.cboPresentante.Location = New System.Drawing.Point(144, 17)
        Me.cboPresentante.Margin = New System.Windows.Forms.Padding(4)
        Me.cboPresentante.Name = "cboPresentante"
        Me.cboPresentante.Size = New System.Drawing.Size(711, 24)
        Me.cboPresentante.TabIndex = 0
        '
        'lblPresentante
        '
        Me.lblPresentante.AutoSize = True
        Me.lblPresentante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentante.Location = New System.Drawing.Point(15, 23)
        Me.lblPresentante.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPresentante.Name = "lblPresentante"
        Me.lblPresentante.Size = New System.Drawing.Size(51, 17)
        Me.lblPresentante.TabIndex = 0
        Me.lblPresentante.Text = "Label1"
        '
        'lblSolicitaRetencion
        '
        Me.lblSolicitaRetencion.AutoSize = True
        Me.lblSolicitaRetencion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSolicitaRetencion.Location = New System.Drawing.Point(14, 79)
        Me.lblSolicitaRetencion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSolicitaRetencion.Name = "lblSolicitaRetencion"
        Me.lblSolicitaRetencion.Size = New System.Drawing.Size(116, 17)
        Me.lblSolicitaRetencion.TabIndex = 5
        Me.lblSolicitaRetencion.Text = "Solicita retención"
        '
        'cboSolicitaRetencion
        '
        Me.cboSolicitaRetencion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboSolicitaRetencion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSolicitaRetencion.BackColor = System.Drawing.SystemColors.Window
        Me.cboSolicitaRetencion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSolicitaRetencion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSolicitaRetencion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSolicitaRetencion.FormattingEnabled = True
        Me.cboSolicitaRetencion.Location = New System.Drawing.Point(144, 75)
        Me.cboSolicitaRetencion.Margin = New System.Windows.Forms.Padding(4)
        Me.cboSolicitaRetencion.Name = "cboSolicitaRetencion"
        Me.cboSolicitaRetencion.Size = New System.Drawing.Size(57, 25)
        Me.cboSolicitaRetencion.TabIndex = 2
        '
        'grpPresentantePendiente
        '
        Me.grpPresentantePendiente.Controls.Add(Me.lblPresentanteJuridicaDenominacion)
        Me.grpPresentantePendiente.Controls.Add(Me.lblPresentanteCorreoElectronico)
        Me.grpPresentantePendiente.Controls.Add(Me.txtPresentanteJuridicaDenominacion)
        Me.grpPresentantePendiente.Controls.Add(Me.txtPresentanteCorreoElectronico)
        Me.grpPresentantePendiente.Controls.Add(Me.lblPresentanteFisicaApellidos)
        Me.grpPresentantePendiente.Controls.Add(Me.txtPresentanteFisicaApellidos)
        Me.grpPresentantePendiente.Controls.Add(Me.lblPresentanteFisicaNombre)
        Me.grpPresentantePendiente.Controls.Add(Me.txtPresentanteFisicaNombre)
        Me.grpPresentantePendiente.ForeColor = System.Drawing.Color.Maroon
        Me.grpPresentantePendiente.Location = New System.Drawing.Point(17, 410)
        Me.grpPresentantePendiente.Margin = New System.Windows.Forms.Padding(4)
        Me.grpPresentantePendiente.Name = "grpPresentantePendiente"
        Me.grpPresentantePendiente.Padding = New System.Windows.Forms.Padding(4)
        Me.grpPresentantePendiente.Size = New System.Drawing.Size(863, 74)
        Me.grpPresentantePendiente.TabIndex = 4
        Me.grpPresentantePendiente.TabStop = False
        Me.grpPresentantePendiente.Text = "Pre pendiente"
        '
        'lblPresentanteJuridicaDenominacion
        '
        Me.lblPresentanteJuridicaDenominacion.AutoSize = True
        Me.lblPresentanteJuridicaDenominacion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentanteJuridicaDenominacion.Location = New System.Drawing.Point(16, 20)
        Me.lblPresentanteJuridicaDenominacion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPresentanteJuridicaDenominacion.Name = "lblPresentanteJuridicaDenominacion"
        Me.lblPresentanteJuridicaDenominacion.Size = New System.Drawing.Size(37, 17)
        Me.lblPresentanteJuridicaDenominacion.TabIndex = 6
        Me.lblPresentanteJuridicaDenominacion.Text = "Nom"
        '
        'lblPresentanteCorreoElectronico
        '
        Me.lblPresentanteCorreoElectronico.AutoSize = True
        Me.lblPresentanteCorreoElectronico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentanteCorreoElectronico.Location = New System.Drawing.Point(16, 48)
        Me.lblPresentanteCorreoElectronico.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPresentanteCorreoElectronico.Name = "lblPresentanteCorreoElectronico"
        Me.lblPresentanteCorreoElectronico.Size = New System.Drawing.Size(124, 17)
        Me.lblPresentanteCorreoElectronico.TabIndex = 5
        Me.lblPresentanteCorreoElectronico.Text = "Correo electrónico"
        '
        'txtPresentanteJuridicaDenominacion
        '
        Me.txtPresentanteJuridicaDenominacion.Location = New System.Drawing.Point(143, 17)
        Me.txtPresentanteJuridicaDenominacion.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPresentanteJuridicaDenominacion.Name = "txtPresentanteJuridicaDenominacion"
        Me.txtPresentanteJuridicaDenominacion.Size = New System.Drawing.Size(712, 22)
        Me.txtPresentanteJuridicaDenominacion.TabIndex = 0
        '
        'txtPresentanteCorreoElectronico
        '
        Me.txtPresentanteCorreoElectronico.Location = New System.Drawing.Point(144, 45)
        Me.txtPresentanteCorreoElectronico.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPresentanteCorreoElectronico.Name = "txtPresentanteCorreoElectronico"
        Me.txtPresentanteCorreoElectronico.Size = New System.Drawing.Size(543, 22)
        Me.txtPresentanteCorreoElectronico.TabIndex = 4
        '
        'lblPresentanteFisicaApellidos
        '
        Me.lblPresentanteFisicaApellidos.AutoSize = True
        Me.lblPresentanteFisicaApellidos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentanteFisicaApellidos.Location = New System.Drawing.Point(383, 20)
        Me.lblPresentanteFisicaApellidos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPresentanteFisicaApellidos.Name = "lblPresentanteFisicaApellidos"
        Me.lblPresentanteFisicaApellidos.Size = New System.Drawing.Size(33, 17)
        Me.lblPresentanteFisicaApellidos.TabIndex = 3
        Me.lblPresentanteFisicaApellidos.Text = "Ape"
        '
        'txtPresentanteFisicaApellidos
        '
        Me.txtPresentanteFisicaApellidos.Location = New System.Drawing.Point(465, 17)
        Me.txtPresentanteFisicaApellidos.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPresentanteFisicaApellidos.Name = "txtPresentanteFisicaApellidos"
        Me.txtPresentanteFisicaApellidos.Size = New System.Drawing.Size(380, 22)
        Me.txtPresentanteFisicaApellidos.TabIndex = 2
        '
        'lblPresentanteFisicaNombre
        '
        Me.lblPresentanteFisicaNombre.AutoSize = True
        Me.lblPresentanteFisicaNombre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPresentanteFisicaNombre.Location = New System.Drawing.Point(16, 20)
        Me.lblPresentanteFisicaNombre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPresentanteFisicaNombre.Name = "lblPresentanteFisicaNombre"
        Me.lblPresentanteFisicaNombre.Size = New System.Drawing.Size(37, 17)
        Me.lblPresentanteFisicaNombre.TabIndex = 1
        Me.lblPresentanteFisicaNombre.Text = "Nom"
        '
        'txtPresentanteFisicaNombre
        '
        Me.txtPresentanteFisicaNombre.Location = New System.Drawing.Point(144, 17)
        Me.txtPresentanteFisicaNombre.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPresentanteFisicaNombre.Name = "txtPresentanteFisicaNombre"
        Me.txtPresentanteFisicaNombre.Size = New System.Drawing.Size(172, 22)
        Me.txtPresentanteFisicaNombre.TabIndex = 0
        '
        'grpFirma
        '
        Me.grpFirma.Controls.Add(Me.txtFirmaMensaje)
        Me.grpFirma.Controls.Add(Me.lblFirmaMensaje)
        Me.grpFirma.Controls.Add(Me.txtFirmaFicheros)
        Me.grpFirma.Controls.Add(Me.lblFirmaFicheros)
        Me.grpFirma.ForeColor = System.Drawing.Color.Maroon
        Me.grpFirma.Location = New System.Drawing.Point(17, 91)
        Me.grpFirma.Margin = New System.Windows.Forms.Padding(4)
        Me.grpFirma.Name = "grpFirma"
        Me.grpFirma.Padding = New System.Windows.Forms.Padding(4)
        Me.grpFirma.Size = New System.Drawing.Size(863, 74)
        Me.grpFirma.TabIndex = 1
        Me.grpFirma.TabStop = False
        Me.grpFirma.Text = "Fir"
        '
        'txtFirmaMensaje
        '
        Me.txtFirmaMensaje.Location = New System.Drawing.Point(144, 45)
        Me.txtFirmaMensaje.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFirmaMensaje.Name = "txtFirmaMensaje"
        Me.txtFirmaMensaje.ReadOnly = True
        Me.txtFirmaMensaje.Size = New System.Drawing.Size(711, 22)
        Me.txtFirmaMensaje.TabIndex = 19
        Me.txtFirmaMensaje.TabStop = False
        '
        'lblFirmaMensaje
        '
        Me.lblFirmaMensaje.AutoSize = True
        Me.lblFirmaMensaje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirmaMensaje.Location = New System.Drawing.Point(15, 49)
        Me.lblFirmaMensaje.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFirmaMensaje.Name = "lblFirmaMensaje"
        Me.lblFirmaMensaje.Size = New System.Drawing.Size(51, 17)
        Me.lblFirmaMensaje.TabIndex = 18
        Me.lblFirmaMensaje.Text = "Label2"
        '
        'txtFirmaFicheros
        '
        Me.txtFirmaFicheros.Location = New System.Drawing.Point(144, 17)
        Me.txtFirmaFicheros.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFirmaFicheros.Name = "txtFirmaFicheros"
        Me.txtFirmaFicheros.ReadOnly = True
        Me.txtFirmaFicheros.Size = New System.Drawing.Size(711, 22)
        Me.txtFirmaFicheros.TabIndex = 17
        Me.txtFirmaFicheros.TabStop = False
        '
        'lblFirmaFicheros
        '
        Me.lblFirmaFicheros.AutoSize = True
        Me.lblFirmaFicheros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirmaFicheros.Location = New System.Drawing.Point(15, 21)
        Me.lblFirmaFicheros.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFirmaFicheros.Name = "lblFirmaFicheros"
        Me.lblFirmaFicheros.Size = New System.Drawing.Size(51, 17)
        Me.lblFirmaFicheros.TabIndex = 16
        Me.lblFirmaFicheros.Text = "Label2"
        '
        'lblSoloUnCertificado
        '
        Me.lblSoloUnCertificado.AutoSize = True
        Me.lblSoloUnCertificado.Location = New System.Drawing.Point(400, 502)
        Me.lblSoloUnCertificado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoloUnCertificado.Name = "lblSoloUnCertificado"
        Me.lblSoloUnCertificado.Size = New System.Drawing.Size(51, 17)
        Me.lblSoloUnCertificado.TabIndex = 19
        Me.lblSoloUnCertificado.Text = "Label1"
        Me.lblSoloUnCertificado.Visible = False
        '
        'lblgrpFimaSoloUnCertificado
        '
        Me.lblgrpFimaSoloUnCertificado.AutoSize = True
        Me.lblgrpFimaSoloUnCertificado.Location = New System.Drawing.Point(469, 502)
        Me.lblgrpFimaSoloUnCertificado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblgrpFimaSoloUnCertificado.Name = "lblgrpFimaSoloUnCertificado"
        Me.lblgrpFimaSoloUnCertificado.Size = New System.Drawing.Size(51, 17)
        Me.lblgrpFimaSoloUnCertificado.TabIndex = 20
        Me.lblgrpFimaSoloUnCertificado.Text = "Label1"
        Me.lblgrpFimaSoloUnCertificado.Visible = False
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Location = New System.Drawing.Point(17, 492)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(863, 41)
        Me.pnlBotones.TabIndex = 4
        '
        'grpFacturacion
        '
        Me.grpFacturacion.Controls.Add(Me.lblFacDenominacionSocial)
        Me.grpFacturacion.Controls.Add(Me.cboFacTipoPersona)
        Me.grpFacturacion.Controls.Add(Me.lblFacTipoPersona)
        Me.grpFacturacion.Controls.Add(Me.lblFacMunicipio)
        Me.grpFacturacion.Controls.Add(Me.cboFacMunicipio)
        Me.grpFacturacion.Controls.Add(Me.lblFacProvincia)
        Me.grpFacturacion.Controls.Add(Me.cboFacProvincia)
        Me.grpFacturacion.Controls.Add(Me.lblFacNombre)
        Me.grpFacturacion.Controls.Add(Me.lblFacCodigoPostal)
        Me.grpFacturacion.Controls.Add(Me.txtFacCodigoPostal)
        Me.grpFacturacion.Controls.Add(Me.lblFacDireccion)
        Me.grpFacturacion.Controls.Add(Me.txtFacDireccion)
        Me.grpFacturacion.Controls.Add(Me.txtFacApellidos)
        Me.grpFacturacion.Controls.Add(Me.lblFacApellidos)
        Me.grpFacturacion.Controls.Add(Me.lblFacNumeroDocumento)
        Me.grpFacturacion.Controls.Add(Me.txtFacNumeroDocumento)
        Me.grpFacturacion.Controls.Add(Me.cboFacTipoDocumento)
        Me.grpFacturacion.Controls.Add(Me.lblFacTipoDocumento)
        Me.grpFacturacion.Controls.Add(Me.txtFacNombre)
        Me.grpFacturacion.ForeColor = System.Drawing.Color.Maroon
        Me.grpFacturacion.Location = New System.Drawing.Point(17, 281)
        Me.grpFacturacion.Margin = New System.Windows.Forms.Padding(4)
        Me.grpFacturacion.Name = "grpFacturacion"
        Me.grpFacturacion.Padding = New System.Windows.Forms.Padding(4)
        Me.grpFacturacion.Size = New System.Drawing.Size(863, 121)
        Me.grpFacturacion.TabIndex = 3
        Me.grpFacturacion.TabStop = False
        Me.grpFacturacion.Text = "Facturación, destinatario de la factura"
        '
        'lblFacDenominacionSocial
        '
        Me.lblFacDenominacionSocial.AutoSize = True
        Me.lblFacDenominacionSocial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacDenominacionSocial.Location = New System.Drawing.Point(421, 19)
        Me.lblFacDenominacionSocial.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacDenominacionSocial.Name = "lblFacDenominacionSocial"
        Me.lblFacDenominacionSocial.Size = New System.Drawing.Size(140, 17)
        Me.lblFacDenominacionSocial.TabIndex = 25
        Me.lblFacDenominacionSocial.Text = "Denominación Social"
        '
        'cboFacTipoPersona
        '
        Me.cboFacTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFacTipoPersona.FormattingEnabled = True
        Me.cboFacTipoPersona.Location = New System.Drawing.Point(17, 40)
        Me.cboFacTipoPersona.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFacTipoPersona.Name = "cboFacTipoPersona"
        Me.cboFacTipoPersona.Size = New System.Drawing.Size(110, 24)
        Me.cboFacTipoPersona.TabIndex = 0
        '
        'lblFacTipoPersona
        '
        Me.lblFacTipoPersona.AutoSize = True
        Me.lblFacTipoPersona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacTipoPersona.Location = New System.Drawing.Point(14, 19)
        Me.lblFacTipoPersona.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacTipoPersona.Name = "lblFacTipoPersona"
        Me.lblFacTipoPersona.Size = New System.Drawing.Size(92, 17)
        Me.lblFacTipoPersona.TabIndex = 24
        Me.lblFacTipoPersona.Text = "Tipo persona"
        '
        'lblFacMunicipio
        '
        Me.lblFacMunicipio.AutoSize = True
        Me.lblFacMunicipio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacMunicipio.Location = New System.Drawing.Point(614, 68)
        Me.lblFacMunicipio.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacMunicipio.Name = "lblFacMunicipio"
        Me.lblFacMunicipio.Size = New System.Drawing.Size(67, 17)
        Me.lblFacMunicipio.TabIndex = 22
        Me.lblFacMunicipio.Text = "Municipio"
        '
        'cboFacMunicipio
        '
        Me.cboFacMunicipio.FormattingEnabled = True
        Me.cboFacMunicipio.Location = New System.Drawing.Point(617, 89)
        Me.cboFacMunicipio.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFacMunicipio.Name = "cboFacMunicipio"
        Me.cboFacMunicipio.Size = New System.Drawing.Size(237, 24)
        Me.cboFacMunicipio.TabIndex = 9
        '
        'lblFacProvincia
        '
        Me.lblFacProvincia.AutoSize = True
        Me.lblFacProvincia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacProvincia.Location = New System.Drawing.Point(501, 68)
        Me.lblFacProvincia.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacProvincia.Name = "lblFacProvincia"
        Me.lblFacProvincia.Size = New System.Drawing.Size(66, 17)
        Me.lblFacProvincia.TabIndex = 20
        Me.lblFacProvincia.Text = "Provincia"
        '
        'cboFacProvincia
        '
        Me.cboFacProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFacProvincia.FormattingEnabled = True
        Me.cboFacProvincia.Location = New System.Drawing.Point(504, 89)
        Me.cboFacProvincia.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFacProvincia.Name = "cboFacProvincia"
        Me.cboFacProvincia.Size = New System.Drawing.Size(109, 24)
        Me.cboFacProvincia.TabIndex = 8
        '
        'lblFacNombre
        '
        Me.lblFacNombre.AutoSize = True
        Me.lblFacNombre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacNombre.Location = New System.Drawing.Point(343, 19)
        Me.lblFacNombre.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacNombre.Name = "lblFacNombre"
        Me.lblFacNombre.Size = New System.Drawing.Size(58, 17)
        Me.lblFacNombre.TabIndex = 10
        Me.lblFacNombre.Text = "Nombre"
        '
        'lblFacCodigoPostal
        '
        Me.lblFacCodigoPostal.AutoSize = True
        Me.lblFacCodigoPostal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacCodigoPostal.Location = New System.Drawing.Point(421, 68)
        Me.lblFacCodigoPostal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacCodigoPostal.Name = "lblFacCodigoPostal"
        Me.lblFacCodigoPostal.Size = New System.Drawing.Size(75, 17)
        Me.lblFacCodigoPostal.TabIndex = 19
        Me.lblFacCodigoPostal.Text = "Cód.postal"
        '
        'txtFacCodigoPostal
        '
        Me.txtFacCodigoPostal.Location = New System.Drawing.Point(424, 89)
        Me.txtFacCodigoPostal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFacCodigoPostal.Name = "txtFacCodigoPostal"
        Me.txtFacCodigoPostal.Size = New System.Drawing.Size(72, 22)
        Me.txtFacCodigoPostal.TabIndex = 7
        '
        'lblFacDireccion
        '
        Me.lblFacDireccion.AutoSize = True
        Me.lblFacDireccion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacDireccion.Location = New System.Drawing.Point(18, 68)
        Me.lblFacDireccion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacDireccion.Name = "lblFacDireccion"
        Me.lblFacDireccion.Size = New System.Drawing.Size(67, 17)
        Me.lblFacDireccion.TabIndex = 17
        Me.lblFacDireccion.Text = "Dirección"
        '
        'txtFacDireccion
        '
        Me.txtFacDireccion.Location = New System.Drawing.Point(21, 89)
        Me.txtFacDireccion.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFacDireccion.Name = "txtFacDireccion"
        Me.txtFacDireccion.Size = New System.Drawing.Size(395, 22)
        Me.txtFacDireccion.TabIndex = 6
        '
        'txtFacApellidos
        '
        Me.txtFacApellidos.Location = New System.Drawing.Point(617, 40)
        Me.txtFacApellidos.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFacApellidos.Name = "txtFacApellidos"
        Me.txtFacApellidos.Size = New System.Drawing.Size(237, 22)
        Me.txtFacApellidos.TabIndex = 4
        '
        'lblFacApellidos
        '
        Me.lblFacApellidos.AutoSize = True
        Me.lblFacApellidos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacApellidos.Location = New System.Drawing.Point(614, 19)
        Me.lblFacApellidos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacApellidos.Name = "lblFacApellidos"
        Me.lblFacApellidos.Size = New System.Drawing.Size(65, 17)
        Me.lblFacApellidos.TabIndex = 12
        Me.lblFacApellidos.Text = "Apellidos"
        '
        'lblFacNumeroDocumento
        '
        Me.lblFacNumeroDocumento.AutoSize = True
        Me.lblFacNumeroDocumento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacNumeroDocumento.Location = New System.Drawing.Point(224, 19)
        Me.lblFacNumeroDocumento.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacNumeroDocumento.Name = "lblFacNumeroDocumento"
        Me.lblFacNumeroDocumento.Size = New System.Drawing.Size(97, 17)
        Me.lblFacNumeroDocumento.TabIndex = 8
        Me.lblFacNumeroDocumento.Text = "Nº documento"
        '
        'txtFacNumeroDocumento
        '
        Me.txtFacNumeroDocumento.Location = New System.Drawing.Point(227, 40)
        Me.txtFacNumeroDocumento.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFacNumeroDocumento.Name = "txtFacNumeroDocumento"
        Me.txtFacNumeroDocumento.Size = New System.Drawing.Size(111, 22)
        Me.txtFacNumeroDocumento.TabIndex = 2
        '
        'cboFacTipoDocumento
        '
        Me.cboFacTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFacTipoDocumento.FormattingEnabled = True
        Me.cboFacTipoDocumento.Location = New System.Drawing.Point(137, 40)
        Me.cboFacTipoDocumento.Margin = New System.Windows.Forms.Padding(4)
        Me.cboFacTipoDocumento.Name = "cboFacTipoDocumento"
        Me.cboFacTipoDocumento.Size = New System.Drawing.Size(82, 24)
        Me.cboFacTipoDocumento.TabIndex = 1
        '
        'lblFacTipoDocumento
        '
        Me.lblFacTipoDocumento.AutoSize = True
        Me.lblFacTipoDocumento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFacTipoDocumento.Location = New System.Drawing.Point(134, 19)
        Me.lblFacTipoDocumento.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFacTipoDocumento.Name = "lblFacTipoDocumento"
        Me.lblFacTipoDocumento.Size = New System.Drawing.Size(67, 17)
        Me.lblFacTipoDocumento.TabIndex = 0
        Me.lblFacTipoDocumento.Text = "Tipo doc."
        '
        'txtFacNombre
        '
        Me.txtFacNombre.Location = New System.Drawing.Point(346, 40)
        Me.txtFacNombre.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFacNombre.Name = "txtFacNombre"
        Me.txtFacNombre.Size = New System.Drawing.Size(267, 22)
        Me.txtFacNombre.TabIndex = 3
        '
        'frmConfirmarEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 539)
        Me.Controls.Add(Me.grpFacturacion)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.lblSoloUnCertificado)
        Me.Controls.Add(Me.grpPresentantePendiente)
        Me.Controls.Add(Me.lblgrpFimaSoloUnCertificado)
        Me.Controls.Add(Me.grpFirma)
        Me.Controls.Add(Me.grpSeleccionarDatos)
        Me.Controls.Add(Me.grpDatosSolicitud)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmarEnvio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfirmarEnvío"
        Me.grpDatosSolicitud.ResumeLayout(False)
        Me.grpDatosSolicitud.PerformLayout()
        Me.grpSeleccionarDatos.ResumeLayout(False)
        Me.grpSeleccionarDatos.PerformLayout()
        Me.grpPresentantePendiente.ResumeLayout(False)
        Me.grpPresentantePendiente.PerformLayout()
        Me.grpFirma.ResumeLayout(False)
        Me.grpFirma.PerformLayout()
        Me.pnlBotones.ResumeLayout(False)
        Me.grpFacturacion.ResumeLayout(False)
        Me.grpFacturacion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblDatosFacturacion As System.Windows.Forms.Label
    Friend WithEvents grpDatosSolicitud As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodigoRegistro As System.Windows.Forms.TextBox
    Friend WithEvents lblCodigoRegistro As System.Windows.Forms.Label
    Friend WithEvents txtTipoSolicitud As System.Windows.Forms.TextBox
    Friend WithEvents lblTipoSolicitud As System.Windows.Forms.Label
    Friend WithEvents txtIdTramite As System.Windows.Forms.TextBox
    Friend WithEvents lblIdTramite As System.Windows.Forms.Label
    Friend WithEvents grpSeleccionarDatos As System.Windows.Forms.GroupBox
    Friend WithEvents txtObjeto As System.Windows.Forms.TextBox
    Friend WithEvents lblObjeto As System.Windows.Forms.Label
    Friend WithEvents grpFirma As System.Windows.Forms.GroupBox
    Friend WithEvents txtFirmaFicheros As System.Windows.Forms.TextBox
    Friend WithEvents lblFirmaFicheros As System.Windows.Forms.Label
    Friend WithEvents cboPresentante As System.Windows.Forms.ComboBox
    Friend WithEvents lblPresentante As System.Windows.Forms.Label
    Friend WithEvents txtFirmaMensaje As System.Windows.Forms.TextBox
    Friend WithEvents lblFirmaMensaje As System.Windows.Forms.Label
    Friend WithEvents lblSoloUnCertificado As System.Windows.Forms.Label
    Friend WithEvents lblgrpFimaSoloUnCertificado As System.Windows.Forms.Label
    Friend WithEvents cboSolicitaRetencion As System.Windows.Forms.ComboBox
    Friend WithEvents lblSolicitaRetencion As System.Windows.Forms.Label
    Friend WithEvents txtPresentanteJuridicaDenominacion As System.Windows.Forms.TextBox
    Friend WithEvents grpPresentantePendiente As System.Windows.Forms.GroupBox
    Friend WithEvents lblPresentanteFisicaApellidos As System.Windows.Forms.Label
    Friend WithEvents txtPresentanteFisicaApellidos As System.Windows.Forms.TextBox
    Friend WithEvents lblPresentanteFisicaNombre As System.Windows.Forms.Label
    Friend WithEvents txtPresentanteFisicaNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblPresentanteCorreoElectronico As System.Windows.Forms.Label
    Friend WithEvents txtPresentanteCorreoElectronico As System.Windows.Forms.TextBox
    Friend WithEvents lblPresentanteJuridicaDenominacion As System.Windows.Forms.Label
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents txtDatosFacturacion As System.Windows.Forms.TextBox
    Friend WithEvents grpFacturacion As System.Windows.Forms.GroupBox
    Friend WithEvents lblFacMunicipio As System.Windows.Forms.Label
    Friend WithEvents cboFacMunicipio As System.Windows.Forms.ComboBox
    Friend WithEvents lblFacProvincia As System.Windows.Forms.Label
    Friend WithEvents cboFacProvincia As System.Windows.Forms.ComboBox
    Friend WithEvents lblFacNombre As System.Windows.Forms.Label
    Friend WithEvents lblFacCodigoPostal As System.Windows.Forms.Label
    Friend WithEvents txtFacCodigoPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblFacDireccion As System.Windows.Forms.Label
    Friend WithEvents txtFacDireccion As System.Windows.Forms.TextBox
    Friend WithEvents txtFacApellidos As System.Windows.Forms.TextBox
    Friend WithEvents lblFacApellidos As System.Windows.Forms.Label
    Friend WithEvents lblFacNumeroDocumento As System.Windows.Forms.Label
    Friend WithEvents txtFacNumeroDocumento As System.Windows.Forms.TextBox
    Friend WithEvents cboFacTipoDocumento As System.Windows.Forms.ComboBox
    Friend WithEvents lblFacTipoDocumento As System.Windows.Forms.Label
    Friend WithEvents txtFacNombre As System.Windows.Forms.TextBox
    Friend WithEvents cboFacTipoPersona As System.Windows.Forms.ComboBox
    Friend WithEvents lblFacTipoPersona As System.Windows.Forms.Label
    Friend WithEvents lblFacDenominacionSocial As Label
    Friend WithEvents chkUsarOtrosDatosFacturacion As CheckBox
    Friend WithEvents lblUsarOtrosDatosFacturacion As Label
End Class
