<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAcuseRecibo
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblEnvioTerminado = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.linkDescargarAcuse = New Galvelor.GARRATRA.Controles.TextBoxes.LinkEtiqueta()
        Me.SuspendLayout()
        '
        'btnCerrar
        '
        Me.btnCerrar.AutoSize = True
        Me.btnCerrar.Location = New System.Drawing.Point(537, 117)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(66, 25)
        Me.btnCerrar.TabIndex = 4
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        '
        'lblEnvioTerminado
        '
        Me.lblEnvioTerminado.AutoSize = True
        Me.lblEnvioTerminado.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvioTerminado.Location = New System.Drawing.Point(12, 9)
        Me.lblEnvioTerminado.Name = "lblEnvioTerminado"
        Me.lblEnvioTerminado.Size = New System.Drawing.Size(438, 13)
        Me.lblEnvioTerminado.TabIndex = 5
        Me.lblEnvioTerminado.Text = "El fichero con los datos del cuestionario se ha enviado correctamente al Organismo Ejemplo."
        Me.lblEnvioTerminado.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'linkDescargarAcuse
        '
        Me.linkDescargarAcuse.AutoSize = True
        Me.linkDescargarAcuse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkDescargarAcuse.Location = New System.Drawing.Point(12, 34)
        Me.linkDescargarAcuse.Name = "linkDescargarAcuse"
        Me.linkDescargarAcuse.Size = New System.Drawing.Size(134, 13)
        Me.linkDescargarAcuse.TabIndex = 7
        Me.linkDescargarAcuse.TabStop = True
        Me.linkDescargarAcuse.Text = "Descargar acuse de recibo"
        '
        'frmAcuseRecibo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(615, 154)
        Me.Controls.Add(Me.linkDescargarAcuse)
        Me.Controls.Add(Me.lblEnvioTerminado)
        Me.Controls.Add(Me.btnCerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAcuseRecibo"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblEnvioTerminado As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents linkDescargarAcuse As Galvelor.GARRATRA.Controles.TextBoxes.LinkEtiqueta
End Class
