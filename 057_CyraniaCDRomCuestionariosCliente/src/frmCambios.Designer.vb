<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambios
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCambios))
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.chkCambioCIF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkCambioCodigo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkCambioDirectorioTrabajo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(102, 420)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 6
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Principal
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(213, 420)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 7
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Secundario
        '
        'chkCambioCIF
        '
        Me.chkCambioCIF.BackColor = System.Drawing.Color.Transparent
        Me.chkCambioCIF.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCambioCIF.Location = New System.Drawing.Point(350, 278)
        Me.chkCambioCIF.MostrarErrorProvider = False
        Me.chkCambioCIF.MostrarMarcaObligatorio = False
        Me.chkCambioCIF.Name = "chkCambioCIF"
        Me.chkCambioCIF.Size = New System.Drawing.Size(22, 24)
        Me.chkCambioCIF.TabIndex = 8
        '
        'chkCambioCodigo
        '
        Me.chkCambioCodigo.BackColor = System.Drawing.Color.Transparent
        Me.chkCambioCodigo.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCambioCodigo.Location = New System.Drawing.Point(350, 308)
        Me.chkCambioCodigo.MostrarErrorProvider = False
        Me.chkCambioCodigo.MostrarMarcaObligatorio = False
        Me.chkCambioCodigo.Name = "chkCambioCodigo"
        Me.chkCambioCodigo.Size = New System.Drawing.Size(22, 24)
        Me.chkCambioCodigo.TabIndex = 9
        '
        'chkCambioDirectorioTrabajo
        '
        Me.chkCambioDirectorioTrabajo.BackColor = System.Drawing.Color.Transparent
        Me.chkCambioDirectorioTrabajo.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCambioDirectorioTrabajo.Location = New System.Drawing.Point(350, 340)
        Me.chkCambioDirectorioTrabajo.MostrarErrorProvider = False
        Me.chkCambioDirectorioTrabajo.MostrarMarcaObligatorio = False
        Me.chkCambioDirectorioTrabajo.Name = "chkCambioDirectorioTrabajo"
        Me.chkCambioDirectorioTrabajo.Size = New System.Drawing.Size(22, 24)
        Me.chkCambioDirectorioTrabajo.TabIndex = 13
        '
        'frmCambios
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = Global.Cyrania.CDRom.Cuestionarios.ClienteCBT.My.Resources.Resources.CBT_cambios
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.chkCambioDirectorioTrabajo)
        Me.Controls.Add(Me.chkCambioCodigo)
        Me.Controls.Add(Me.chkCambioCIF)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCambios"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents chkCambioCIF As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkCambioCodigo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkCambioDirectorioTrabajo As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
End Class
