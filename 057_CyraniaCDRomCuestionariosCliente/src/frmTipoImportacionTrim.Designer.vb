<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipoImportacionTrim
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
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.pnlSeleccionTrimestre = New System.Windows.Forms.Panel
        Me.pnlInformacion = New System.Windows.Forms.Panel
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.pnlTrimestre = New System.Windows.Forms.Panel
        Me.chkCuarto = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.chkTercero = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.chkSegundo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.chkPrimero = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.pnlBotones.SuspendLayout()
        Me.pnlSeleccionTrimestre.SuspendLayout()
        Me.pnlInformacion.SuspendLayout()
        Me.pnlTrimestre.SuspendLayout()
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
        Me.pnlBotones.Location = New System.Drawing.Point(0, 119)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(330, 43)
        Me.pnlBotones.TabIndex = 11
        '
        'pnlSeleccionTrimestre
        '
        Me.pnlSeleccionTrimestre.Controls.Add(Me.pnlInformacion)
        Me.pnlSeleccionTrimestre.Controls.Add(Me.pnlTrimestre)
        Me.pnlSeleccionTrimestre.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeleccionTrimestre.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeleccionTrimestre.Name = "pnlSeleccionTrimestre"
        Me.pnlSeleccionTrimestre.Size = New System.Drawing.Size(330, 116)
        Me.pnlSeleccionTrimestre.TabIndex = 12
        '
        'pnlInformacion
        '
        Me.pnlInformacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInformacion.Controls.Add(Me.lblInformacion)
        Me.pnlInformacion.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlInformacion.Location = New System.Drawing.Point(137, 0)
        Me.pnlInformacion.Name = "pnlInformacion"
        Me.pnlInformacion.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlInformacion.Size = New System.Drawing.Size(193, 116)
        Me.pnlInformacion.TabIndex = 10
        '
        'lblInformacion
        '
        Me.lblInformacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.Location = New System.Drawing.Point(10, 10)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(171, 94)
        Me.lblInformacion.TabIndex = 0
        Me.lblInformacion.Text = "Seleccione los trimestres de los que desea importar los datos." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tenga en cuen" & _
            "ta que los datos ya introducidos de estos trimestres se perderán."
        '
        'pnlTrimestre
        '
        Me.pnlTrimestre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrimestre.Controls.Add(Me.chkCuarto)
        Me.pnlTrimestre.Controls.Add(Me.chkTercero)
        Me.pnlTrimestre.Controls.Add(Me.chkSegundo)
        Me.pnlTrimestre.Controls.Add(Me.chkPrimero)
        Me.pnlTrimestre.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTrimestre.Location = New System.Drawing.Point(0, 0)
        Me.pnlTrimestre.Name = "pnlTrimestre"
        Me.pnlTrimestre.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlTrimestre.Size = New System.Drawing.Size(133, 116)
        Me.pnlTrimestre.TabIndex = 9
        '
        'chkCuarto
        '
        Me.chkCuarto.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Obligatorio
        Me.chkCuarto.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkCuarto.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkCuarto.Location = New System.Drawing.Point(10, 82)
        Me.chkCuarto.MostrarMarcaObligatorio = False
        Me.chkCuarto.Name = "chkCuarto"
        Me.chkCuarto.NombreCampo = "Cuarto"
        Me.chkCuarto.Size = New System.Drawing.Size(111, 24)
        Me.chkCuarto.TabIndex = 3
        Me.chkCuarto.Titulo = "Cuarto"
        '
        'chkTercero
        '
        Me.chkTercero.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Obligatorio
        Me.chkTercero.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkTercero.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkTercero.Location = New System.Drawing.Point(10, 58)
        Me.chkTercero.MostrarMarcaObligatorio = False
        Me.chkTercero.Name = "chkTercero"
        Me.chkTercero.NombreCampo = "Tercero"
        Me.chkTercero.Size = New System.Drawing.Size(111, 24)
        Me.chkTercero.TabIndex = 2
        Me.chkTercero.Titulo = "Tercero"
        '
        'chkSegundo
        '
        Me.chkSegundo.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Obligatorio
        Me.chkSegundo.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkSegundo.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkSegundo.Location = New System.Drawing.Point(10, 34)
        Me.chkSegundo.MostrarMarcaObligatorio = False
        Me.chkSegundo.Name = "chkSegundo"
        Me.chkSegundo.NombreCampo = "Segundo"
        Me.chkSegundo.Size = New System.Drawing.Size(111, 24)
        Me.chkSegundo.TabIndex = 1
        Me.chkSegundo.Titulo = "Segundo"
        '
        'chkPrimero
        '
        Me.chkPrimero.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Obligatorio
        Me.chkPrimero.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkPrimero.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkPrimero.Location = New System.Drawing.Point(10, 10)
        Me.chkPrimero.MostrarMarcaObligatorio = False
        Me.chkPrimero.Name = "chkPrimero"
        Me.chkPrimero.NombreCampo = "Primero"
        Me.chkPrimero.Size = New System.Drawing.Size(111, 24)
        Me.chkPrimero.TabIndex = 0
        Me.chkPrimero.Titulo = "Primero"
        '
        'frmTipoImportacionTrim
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(330, 162)
        Me.Controls.Add(Me.pnlSeleccionTrimestre)
        Me.Controls.Add(Me.pnlBotones)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTipoImportacionTrim"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selección de trimestres a importar"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlSeleccionTrimestre.ResumeLayout(False)
        Me.pnlInformacion.ResumeLayout(False)
        Me.pnlTrimestre.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlSeleccionTrimestre As System.Windows.Forms.Panel
    Friend WithEvents pnlInformacion As System.Windows.Forms.Panel
    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlTrimestre As System.Windows.Forms.Panel
    Friend WithEvents chkCuarto As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkTercero As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkSegundo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkPrimero As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
End Class
