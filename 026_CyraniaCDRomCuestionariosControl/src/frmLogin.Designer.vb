<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Me.components = New System.ComponentModel.Container
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmbCIF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox
        Me.ctlTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblProteccionDatos = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(110, 376)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 2
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(212, 376)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'cmbCIF
        '
        Me.cmbCIF.AutoSize = True
        Me.cmbCIF.FuenteTextoControl = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCIF.Location = New System.Drawing.Point(110, 328)
        Me.cmbCIF.MostrarErrorProvider = False
        Me.cmbCIF.MostrarMarcaObligatorio = False
        Me.cmbCIF.MostrarTitulo = False
        Me.cmbCIF.Name = "cmbCIF"
        Me.cmbCIF.Size = New System.Drawing.Size(179, 24)
        Me.cmbCIF.TabIndex = 1
        '
        'lblProteccionDatos
        '
        Me.lblProteccionDatos.AutoSize = True
        Me.lblProteccionDatos.BackColor = System.Drawing.Color.Transparent
        Me.lblProteccionDatos.Location = New System.Drawing.Point(245, 455)
        Me.lblProteccionDatos.Name = "lblProteccionDatos"
        Me.lblProteccionDatos.Size = New System.Drawing.Size(145, 13)
        Me.lblProteccionDatos.TabIndex = 4
        Me.lblProteccionDatos.TabStop = True
        Me.lblProteccionDatos.Text = "Cláusula protección de datos"
        '
        'frmLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.lblProteccionDatos)
        Me.Controls.Add(Me.cmbCIF)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents cmbCIF As Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox
    Friend WithEvents ctlTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents lblProteccionDatos As System.Windows.Forms.LinkLabel
End Class
