<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipoImportacionPregrabado
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTipoImportacionPregrabado))
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.pnlTipoSobreescritura = New System.Windows.Forms.Panel()
        Me.rbTipoSobreescritura = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.rbCargarSobrescribir = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbCargar = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.pnlInformacion = New System.Windows.Forms.Panel()
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlEjercicio = New System.Windows.Forms.Panel()
        Me.pnlBotones.SuspendLayout()
        Me.pnlTipoSobreescritura.SuspendLayout()
        Me.pnlInformacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(413, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.btnCancelar.Size = New System.Drawing.Size(87, 35)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(330, 0)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(83, 35)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 130)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(500, 43)
        Me.pnlBotones.TabIndex = 11
        '
        'pnlTipoSobreescritura
        '
        Me.pnlTipoSobreescritura.Controls.Add(Me.rbTipoSobreescritura)
        Me.pnlTipoSobreescritura.Controls.Add(Me.pnlInformacion)
        Me.pnlTipoSobreescritura.Controls.Add(Me.pnlEjercicio)
        Me.pnlTipoSobreescritura.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTipoSobreescritura.Location = New System.Drawing.Point(0, 0)
        Me.pnlTipoSobreescritura.Name = "pnlTipoSobreescritura"
        Me.pnlTipoSobreescritura.Size = New System.Drawing.Size(500, 132)
        Me.pnlTipoSobreescritura.TabIndex = 12
        '
        'rbTipoSobreescritura
        '
        Me.rbTipoSobreescritura.Items.Add(Me.rbCargarSobrescribir)
        Me.rbTipoSobreescritura.Items.Add(Me.rbCargar)
        Me.rbTipoSobreescritura.Location = New System.Drawing.Point(3, 6)
        Me.rbTipoSobreescritura.Name = "rbTipoSobreescritura"
        Me.rbTipoSobreescritura.Size = New System.Drawing.Size(145, 77)
        Me.rbTipoSobreescritura.TabIndex = 2
        '
        'rbCargarSobrescribir
        '
        Me.rbCargarSobrescribir.Text = "Sobreescribir"
        Me.rbCargarSobrescribir.Valor = "0"
        '
        'rbCargar
        '
        Me.rbCargar.Text = "No sobreescribir"
        Me.rbCargar.Valor = "1"
        '
        'pnlInformacion
        '
        Me.pnlInformacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInformacion.Controls.Add(Me.lblInformacion)
        Me.pnlInformacion.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlInformacion.Location = New System.Drawing.Point(160, 0)
        Me.pnlInformacion.Name = "pnlInformacion"
        Me.pnlInformacion.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlInformacion.Size = New System.Drawing.Size(340, 132)
        Me.pnlInformacion.TabIndex = 10
        '
        'lblInformacion
        '
        Me.lblInformacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.Location = New System.Drawing.Point(10, 10)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(318, 110)
        Me.lblInformacion.TabIndex = 0
        Me.lblInformacion.Text = resources.GetString("lblInformacion.Text")
        '
        'pnlEjercicio
        '
        Me.pnlEjercicio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEjercicio.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEjercicio.Location = New System.Drawing.Point(0, 0)
        Me.pnlEjercicio.Name = "pnlEjercicio"
        Me.pnlEjercicio.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlEjercicio.Size = New System.Drawing.Size(157, 132)
        Me.pnlEjercicio.TabIndex = 9
        '
        'frmTipoImportacionPregrabado
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 173)
        Me.Controls.Add(Me.pnlTipoSobreescritura)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTipoImportacionPregrabado"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selección de operativa de importación"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlTipoSobreescritura.ResumeLayout(False)
        Me.pnlInformacion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlTipoSobreescritura As System.Windows.Forms.Panel
    Friend WithEvents pnlInformacion As System.Windows.Forms.Panel
    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlEjercicio As System.Windows.Forms.Panel
    Friend WithEvents rbTipoSobreescritura As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbCargarSobrescribir As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbCargar As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem

End Class
