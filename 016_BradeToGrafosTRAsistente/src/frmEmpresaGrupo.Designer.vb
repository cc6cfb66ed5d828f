<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpresaGrupo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private txtDenominacion As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Private txtDocumento As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Private txtResidencia As System.Windows.Forms.ComboBox
    Private txtDatosRegistralesLEI As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlDatos As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtDenominacion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtDocumento = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtResidencia = New System.Windows.Forms.ComboBox()
        Me.txtDatosRegistralesLEI = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlDatos = New System.Windows.Forms.Panel()
        Me.lblResidencia = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.txtTipoDependencia = New System.Windows.Forms.ComboBox()
        Me.lblTipoDependencia = New System.Windows.Forms.Label()
        Me.pnlDatos.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDenominacion
        '
        Me.txtDenominacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDenominacion.Location = New System.Drawing.Point(0, 70)
        Me.txtDenominacion.MostrarErrorProvider = False
        Me.txtDenominacion.Name = "txtDenominacion"
        Me.txtDenominacion.NombreCampo = "Denominación"
        Me.txtDenominacion.Size = New System.Drawing.Size(435, 35)
        Me.txtDenominacion.TabIndex = 2
        Me.txtDenominacion.Titulo = "Denominación:"
        '
        'txtDocumento
        '
        Me.txtDocumento.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDocumento.Location = New System.Drawing.Point(0, 0)
        Me.txtDocumento.MostrarErrorProvider = False
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.NombreCampo = "Documento"
        Me.txtDocumento.Size = New System.Drawing.Size(435, 35)
        Me.txtDocumento.TabIndex = 5
        Me.txtDocumento.Titulo = "Documento:"
        '
        'txtResidencia
        '
        Me.txtResidencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtResidencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtResidencia.Location = New System.Drawing.Point(0, 118)
        Me.txtResidencia.Name = "txtResidencia"
        Me.txtResidencia.Size = New System.Drawing.Size(435, 21)
        Me.txtResidencia.TabIndex = 6
        '
        'txtDatosRegistralesLEI
        '
        Me.txtDatosRegistralesLEI.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDatosRegistralesLEI.Location = New System.Drawing.Point(0, 35)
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
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aptacion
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
        Me.pnlDatos.Controls.Add(Me.txtTipoDependencia)
        Me.pnlDatos.Controls.Add(Me.lblTipoDependencia)
        Me.pnlDatos.Controls.Add(Me.txtResidencia)
        Me.pnlDatos.Controls.Add(Me.lblResidencia)
        Me.pnlDatos.Controls.Add(Me.txtDenominacion)
        Me.pnlDatos.Controls.Add(Me.txtDatosRegistralesLEI)
        Me.pnlDatos.Controls.Add(Me.txtDocumento)
        Me.pnlDatos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDatos.Location = New System.Drawing.Point(8, 8)
        Me.pnlDatos.Name = "pnlDatos"
        Me.pnlDatos.Size = New System.Drawing.Size(435, 229)
        Me.pnlDatos.TabIndex = 10
        '
        'lblResidencia
        '
        Me.lblResidencia.AutoSize = True
        Me.lblResidencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblResidencia.Location = New System.Drawing.Point(0, 105)
        Me.lblResidencia.Name = "lblResidencia"
        Me.lblResidencia.Size = New System.Drawing.Size(62, 13)
        Me.lblResidencia.TabIndex = 10
        Me.lblResidencia.Text = "Residencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(8, 194)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlBotones.Size = New System.Drawing.Size(435, 43)
        Me.pnlBotones.TabIndex = 11
        '
        'txtTipoDependencia
        '
        Me.txtTipoDependencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtTipoDependencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtTipoDependencia.Location = New System.Drawing.Point(0, 152)
        Me.txtTipoDependencia.Name = "txtTipoDependencia"
        Me.txtTipoDependencia.Size = New System.Drawing.Size(435, 21)
        Me.txtTipoDependencia.TabIndex = 4
        '
        'lblTipoDependencia
        '
        Me.lblTipoDependencia.AutoSize = True
        Me.lblTipoDependencia.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTipoDependencia.Location = New System.Drawing.Point(0, 139)
        Me.lblTipoDependencia.Name = "lblTipoDependencia"
        Me.lblTipoDependencia.Size = New System.Drawing.Size(95, 13)
        Me.lblTipoDependencia.TabIndex = 11
        Me.lblTipoDependencia.Text = "Tipo dependencia:"
        '
        'frmEmpresaGrupo
        '
        Me.ClientSize = New System.Drawing.Size(451, 245)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlDatos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmpresaGrupo"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "Datos de Empresa"
        Me.pnlDatos.ResumeLayout(False)
        Me.pnlDatos.PerformLayout()
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblResidencia As System.Windows.Forms.Label
    Private WithEvents txtTipoDependencia As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipoDependencia As System.Windows.Forms.Label
End Class
