Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPersonaFisica
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    Private txtApellidosNombre As TextoCadena
    Private txtPaisExpedicion As ComboBox
    Private txtTipoDocumento As ComboBox
    Private txtDocumento As TextoCadena
    Private dtpFechaNacimiento As TextoFecha
    Private txtNacionalidad As ComboBox
    Private txtResidencia As ComboBox
    Friend WithEvents btnAceptar As Boton
    Friend WithEvents btnCancelar As Boton
    Friend WithEvents pnlBotones As Panel
    Friend WithEvents pnlDatos As Panel
    Private Sub InitializeComponent()
        Me.txtApellidosNombre = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtPaisExpedicion = New System.Windows.Forms.ComboBox()
        Me.txtTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.txtDocumento = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.dtpFechaNacimiento = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha()
        Me.txtNacionalidad = New System.Windows.Forms.ComboBox()
        Me.txtResidencia = New System.Windows.Forms.ComboBox()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.pnlDatos = New System.Windows.Forms.Panel()
        Me.lblResidencia = New System.Windows.Forms.Label()
        Me.lblNacionalidad = New System.Windows.Forms.Label()
        Me.lblTipoDoc = New System.Windows.Forms.Label()
        Me.lblPaisExpedicion = New System.Windows.Forms.Label()
        Me.pnlBotones.SuspendLayout()
        Me.pnlDatos.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtApellidosNombre
        '
        Me.txtApellidosNombre.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtApellidosNombre.Location = New System.Drawing.Point(0, 0)
        Me.txtApellidosNombre.MostrarErrorProvider = False
        Me.txtApellidosNombre.Name = "txtApellidosNombre"
        Me.txtApellidosNombre.NombreCampo = "Apellidos, Nombre"
        Me.txtApellidosNombre.Size = New System.Drawing.Size(435, 35)
        Me.txtApellidosNombre.TabIndex = 0
        Me.txtApellidosNombre.Titulo = "Apellidos, Nombre:"
        '
        'txtPaisExpedicion
        '
        Me.txtPaisExpedicion.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPaisExpedicion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPaisExpedicion.Location = New System.Drawing.Point(0, 48)
        Me.txtPaisExpedicion.Name = "txtPaisExpedicion"
        Me.txtPaisExpedicion.Size = New System.Drawing.Size(435, 21)
        Me.txtPaisExpedicion.TabIndex = 1
        '
        'txtTipoDocumento
        '
        Me.txtTipoDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtTipoDocumento.Location = New System.Drawing.Point(0, 82)
        Me.txtTipoDocumento.Name = "txtTipoDocumento"
        Me.txtTipoDocumento.Size = New System.Drawing.Size(435, 21)
        Me.txtTipoDocumento.TabIndex = 2
        '
        'txtDocumento
        '
        Me.txtDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDocumento.Location = New System.Drawing.Point(0, 138)
        Me.txtDocumento.MostrarErrorProvider = False
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.NombreCampo = "Documento"
        Me.txtDocumento.Size = New System.Drawing.Size(435, 35)
        Me.txtDocumento.TabIndex = 4
        Me.txtDocumento.Titulo = "Documento:"
        '
        'dtpFechaNacimiento
        '
        Me.dtpFechaNacimiento.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtpFechaNacimiento.Location = New System.Drawing.Point(0, 103)
        Me.dtpFechaNacimiento.MostrarErrorProvider = False
        Me.dtpFechaNacimiento.Name = "dtpFechaNacimiento"
        Me.dtpFechaNacimiento.NombreCampo = "Fecha de nacimiento"
        Me.dtpFechaNacimiento.Size = New System.Drawing.Size(435, 35)
        Me.dtpFechaNacimiento.TabIndex = 3
        Me.dtpFechaNacimiento.Titulo = "Fecha de nacimiento:"
        '
        'txtNacionalidad
        '
        Me.txtNacionalidad.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtNacionalidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtNacionalidad.Location = New System.Drawing.Point(0, 186)
        Me.txtNacionalidad.Name = "txtNacionalidad"
        Me.txtNacionalidad.Size = New System.Drawing.Size(435, 21)
        Me.txtNacionalidad.TabIndex = 5
        '
        'txtResidencia
        '
        Me.txtResidencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtResidencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtResidencia.Location = New System.Drawing.Point(0, 220)
        Me.txtResidencia.Name = "txtResidencia"
        Me.txtResidencia.Size = New System.Drawing.Size(435, 21)
        Me.txtResidencia.TabIndex = 6
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(269, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 7
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(350, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(8, 278)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlBotones.Size = New System.Drawing.Size(435, 38)
        Me.pnlBotones.TabIndex = 13
        '
        'pnlDatos
        '
        Me.pnlDatos.Controls.Add(Me.txtResidencia)
        Me.pnlDatos.Controls.Add(Me.lblResidencia)
        Me.pnlDatos.Controls.Add(Me.txtNacionalidad)
        Me.pnlDatos.Controls.Add(Me.lblNacionalidad)
        Me.pnlDatos.Controls.Add(Me.txtDocumento)
        Me.pnlDatos.Controls.Add(Me.dtpFechaNacimiento)
        Me.pnlDatos.Controls.Add(Me.txtTipoDocumento)
        Me.pnlDatos.Controls.Add(Me.lblTipoDoc)
        Me.pnlDatos.Controls.Add(Me.txtPaisExpedicion)
        Me.pnlDatos.Controls.Add(Me.lblPaisExpedicion)
        Me.pnlDatos.Controls.Add(Me.txtApellidosNombre)
        Me.pnlDatos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDatos.Location = New System.Drawing.Point(8, 8)
        Me.pnlDatos.Name = "pnlDatos"
        Me.pnlDatos.Size = New System.Drawing.Size(435, 270)
        Me.pnlDatos.TabIndex = 14
        '
        'lblResidencia
        '
        Me.lblResidencia.AutoSize = True
        Me.lblResidencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblResidencia.Location = New System.Drawing.Point(0, 207)
        Me.lblResidencia.Name = "lblResidencia"
        Me.lblResidencia.Size = New System.Drawing.Size(62, 13)
        Me.lblResidencia.TabIndex = 10
        Me.lblResidencia.Text = "Residencia:"
        '
        'lblNacionalidad
        '
        Me.lblNacionalidad.AutoSize = True
        Me.lblNacionalidad.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNacionalidad.Location = New System.Drawing.Point(0, 173)
        Me.lblNacionalidad.Name = "lblNacionalidad"
        Me.lblNacionalidad.Size = New System.Drawing.Size(71, 13)
        Me.lblNacionalidad.TabIndex = 9
        Me.lblNacionalidad.Text = "Nacionalidad:"
        '
        'lblTipoDoc
        '
        Me.lblTipoDoc.AutoSize = True
        Me.lblTipoDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTipoDoc.Location = New System.Drawing.Point(0, 69)
        Me.lblTipoDoc.Name = "lblTipoDoc"
        Me.lblTipoDoc.Size = New System.Drawing.Size(87, 13)
        Me.lblTipoDoc.TabIndex = 12
        Me.lblTipoDoc.Text = "Tipo documento:"
        '
        'lblPaisExpedicion
        '
        Me.lblPaisExpedicion.AutoSize = True
        Me.lblPaisExpedicion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPaisExpedicion.Location = New System.Drawing.Point(0, 35)
        Me.lblPaisExpedicion.Name = "lblPaisExpedicion"
        Me.lblPaisExpedicion.Size = New System.Drawing.Size(99, 13)
        Me.lblPaisExpedicion.TabIndex = 8
        Me.lblPaisExpedicion.Text = "Pais de expedicion:"
        '
        'frmPersonaFisica
        '
        Me.ClientSize = New System.Drawing.Size(451, 324)
        Me.Controls.Add(Me.pnlDatos)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPersonaFisica"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "Datos de la Persona Física"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlDatos.ResumeLayout(False)
        Me.pnlDatos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPaisExpedicion As Label
    Friend WithEvents lblResidencia As Label
    Friend WithEvents lblNacionalidad As Label
    Friend WithEvents lblTipoDoc As Label
End Class
