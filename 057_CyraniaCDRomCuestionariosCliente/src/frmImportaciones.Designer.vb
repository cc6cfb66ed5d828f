<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaciones))
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.chkDisquete = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.chkCopiaSeguridad = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(102, 420)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 8
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(213, 420)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 9
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'chkDisquete
        '
        Me.chkDisquete.BackColor = System.Drawing.Color.Transparent
        Me.chkDisquete.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkDisquete.Location = New System.Drawing.Point(351, 277)
        Me.chkDisquete.MostrarErrorProvider = False
        Me.chkDisquete.MostrarMarcaObligatorio = False
        Me.chkDisquete.Name = "chkDisquete"
        Me.chkDisquete.Size = New System.Drawing.Size(22, 24)
        Me.chkDisquete.TabIndex = 11
        '
        'chkCopiaSeguridad
        '
        Me.chkCopiaSeguridad.BackColor = System.Drawing.Color.Transparent
        Me.chkCopiaSeguridad.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCopiaSeguridad.Location = New System.Drawing.Point(351, 307)
        Me.chkCopiaSeguridad.MostrarErrorProvider = False
        Me.chkCopiaSeguridad.MostrarMarcaObligatorio = False
        Me.chkCopiaSeguridad.Name = "chkCopiaSeguridad"
        Me.chkCopiaSeguridad.Size = New System.Drawing.Size(22, 24)
        Me.chkCopiaSeguridad.TabIndex = 15
        '
        'frmImportaciones
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = My.Resources.Resources.CBT_importar
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.chkCopiaSeguridad)
        Me.Controls.Add(Me.chkDisquete)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaciones"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents chkDisquete As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkCopiaSeguridad As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
End Class
