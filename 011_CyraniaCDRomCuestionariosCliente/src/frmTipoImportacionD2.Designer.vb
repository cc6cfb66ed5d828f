<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipoImportacionD2
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.pnlSeleccionEjercicio = New System.Windows.Forms.Panel()
        Me.pnlInformacion = New System.Windows.Forms.Panel()
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlEjercicio = New System.Windows.Forms.Panel()
        Me.rbEjercicio = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.rbActual = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbTodos = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.pnlBotones.SuspendLayout()
        Me.pnlSeleccionEjercicio.SuspendLayout()
        Me.pnlInformacion.SuspendLayout()
        Me.pnlEjercicio.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(241, 9)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(151, 9)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 100)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(330, 43)
        Me.pnlBotones.TabIndex = 11
        '
        'pnlSeleccionEjercicio
        '
        Me.pnlSeleccionEjercicio.Controls.Add(Me.pnlInformacion)
        Me.pnlSeleccionEjercicio.Controls.Add(Me.pnlEjercicio)
        Me.pnlSeleccionEjercicio.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeleccionEjercicio.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeleccionEjercicio.Name = "pnlSeleccionEjercicio"
        Me.pnlSeleccionEjercicio.Size = New System.Drawing.Size(330, 97)
        Me.pnlSeleccionEjercicio.TabIndex = 12
        '
        'pnlInformacion
        '
        Me.pnlInformacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInformacion.Controls.Add(Me.lblInformacion)
        Me.pnlInformacion.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlInformacion.Location = New System.Drawing.Point(137, 0)
        Me.pnlInformacion.Name = "pnlInformacion"
        Me.pnlInformacion.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlInformacion.Size = New System.Drawing.Size(193, 97)
        Me.pnlInformacion.TabIndex = 10
        '
        'lblInformacion
        '
        Me.lblInformacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.Location = New System.Drawing.Point(10, 10)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(171, 75)
        Me.lblInformacion.TabIndex = 0
        Me.lblInformacion.Text = "Seleccione si desea importar los datos del ejercicio actual o los dos ejercicios."
        '
        'pnlEjercicio
        '
        Me.pnlEjercicio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEjercicio.Controls.Add(Me.rbEjercicio)
        Me.pnlEjercicio.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEjercicio.Location = New System.Drawing.Point(0, 0)
        Me.pnlEjercicio.Name = "pnlEjercicio"
        Me.pnlEjercicio.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlEjercicio.Size = New System.Drawing.Size(133, 97)
        Me.pnlEjercicio.TabIndex = 9
        '
        'rbEjercicio
        '
        Me.rbEjercicio.Items.Add(Me.rbActual)
        Me.rbEjercicio.Items.Add(Me.rbTodos)
        Me.rbEjercicio.Location = New System.Drawing.Point(29, 5)
        Me.rbEjercicio.Name = "rbEjercicio"
        Me.rbEjercicio.Size = New System.Drawing.Size(101, 77)
        Me.rbEjercicio.TabIndex = 2
        '
        'rbActual
        '
        Me.rbActual.Text = "Actual"
        Me.rbActual.Valor = "0"
        '
        'rbTodos
        '
        Me.rbTodos.Checked = True
        Me.rbTodos.Text = "Todo"
        Me.rbTodos.Valor = "2"
        '
        'frmTipoImportacionD2
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(330, 143)
        Me.Controls.Add(Me.pnlSeleccionEjercicio)
        Me.Controls.Add(Me.pnlBotones)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTipoImportacionD2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selección de ejercicio a importar"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlSeleccionEjercicio.ResumeLayout(False)
        Me.pnlInformacion.ResumeLayout(False)
        Me.pnlEjercicio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlSeleccionEjercicio As System.Windows.Forms.Panel
    Friend WithEvents pnlInformacion As System.Windows.Forms.Panel
    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlEjercicio As System.Windows.Forms.Panel
    Friend WithEvents rbEjercicio As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbActual As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbTodos As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
End Class
