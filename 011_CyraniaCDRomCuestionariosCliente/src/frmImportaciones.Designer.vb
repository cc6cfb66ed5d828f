Imports Galvelor.GARRATRA.Controles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaciones))
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.chkCopiaSeguridad = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkXBRL = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkDisquete = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkCuestionarioAnterior = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.chkD2 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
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
        'chkCopiaSeguridad
        '
        Me.chkCopiaSeguridad.BackColor = System.Drawing.Color.Transparent
        Me.chkCopiaSeguridad.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCopiaSeguridad.Location = New System.Drawing.Point(351, 365)
        Me.chkCopiaSeguridad.MostrarErrorProvider = False
        Me.chkCopiaSeguridad.MostrarMarcaObligatorio = False
        Me.chkCopiaSeguridad.Name = "chkCopiaSeguridad"
        Me.chkCopiaSeguridad.Size = New System.Drawing.Size(22, 24)
        Me.chkCopiaSeguridad.TabIndex = 14
        '
        'chkXBRL
        '
        Me.chkXBRL.BackColor = System.Drawing.Color.Transparent
        Me.chkXBRL.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Me.chkXBRL.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkXBRL.Location = New System.Drawing.Point(351, 307)
        Me.chkXBRL.MostrarErrorProvider = False
        Me.chkXBRL.MostrarMarcaObligatorio = False
        Me.chkXBRL.Name = "chkXBRL"
        Me.chkXBRL.Size = New System.Drawing.Size(22, 24)
        Me.chkXBRL.TabIndex = 12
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
        'chkCuestionarioAnterior
        '
        Me.chkCuestionarioAnterior.BackColor = System.Drawing.Color.Transparent
        Me.chkCuestionarioAnterior.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkCuestionarioAnterior.Location = New System.Drawing.Point(351, 247)
        Me.chkCuestionarioAnterior.MostrarErrorProvider = False
        Me.chkCuestionarioAnterior.MostrarMarcaObligatorio = False
        Me.chkCuestionarioAnterior.Name = "chkCuestionarioAnterior"
        Me.chkCuestionarioAnterior.Size = New System.Drawing.Size(22, 24)
        Me.chkCuestionarioAnterior.TabIndex = 10
        '
        'chkD2
        '
        Me.chkD2.BackColor = System.Drawing.Color.Transparent
        Me.chkD2.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Me.chkD2.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.chkD2.Location = New System.Drawing.Point(351, 335)
        Me.chkD2.MostrarErrorProvider = False
        Me.chkD2.MostrarMarcaObligatorio = False
        Me.chkD2.Name = "chkD2"
        Me.chkD2.Size = New System.Drawing.Size(22, 24)
        Me.chkD2.TabIndex = 13
        '
        'frmImportaciones
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.CBA_importar
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.chkD2)
        Me.Controls.Add(Me.chkCuestionarioAnterior)
        Me.Controls.Add(Me.chkCopiaSeguridad)
        Me.Controls.Add(Me.chkXBRL)
        Me.Controls.Add(Me.chkDisquete)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents chkCopiaSeguridad As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkXBRL As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkDisquete As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkCuestionarioAnterior As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents chkD2 As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
End Class
