Namespace CambioTipo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCambioTipo
    Inherits BradeTo.D2.Cliente.frmPatronWizard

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
        Me.pnlPantallas = New System.Windows.Forms.Panel()
        Me.UsrInformacionInicial1 = New BradeTo.D2.Cliente.CambioTipo.usrInformacionInicial()
        Me.UsrSeleccionTipoDeposito1 = New BradeTo.D2.Cliente.CambioTipo.usrSeleccionTipoDeposito()
        Me.UsrConfirmacionMemoria1 = New BradeTo.D2.Cliente.CambioTipo.usrConfirmacionMemoria()
        Me.UsrConfirmacion1 = New BradeTo.D2.Cliente.CambioTipo.usrConfirmacion()
        Me.pnlBotones.SuspendLayout()
        Me.pnlPantallas.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAnterior
        '
        Me.btnAnterior.Enabled = False
        Me.btnAnterior.Location = New System.Drawing.Point(148, 14)
        Me.btnAnterior.Margin = New System.Windows.Forms.Padding(6, 9, 6, 9)
        Me.btnAnterior.Padding = New System.Windows.Forms.Padding(0, 0, 19, 0)
        Me.btnAnterior.Size = New System.Drawing.Size(93, 25)
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Location = New System.Drawing.Point(241, 14)
        Me.btnSiguiente.Margin = New System.Windows.Forms.Padding(6, 9, 6, 9)
        Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(0, 0, 19, 0)
        Me.btnSiguiente.Size = New System.Drawing.Size(98, 25)
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(339, 14)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(6, 9, 6, 9)
        '
        'lblTitulo
        '
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitulo.Size = New System.Drawing.Size(637, 70)
        Me.lblTitulo.Text = "Cambiar tipo del formulario"
        '
        'pnlBotones
        '
        Me.pnlBotones.Location = New System.Drawing.Point(13, 353)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 14, 0, 0)
        Me.pnlBotones.Size = New System.Drawing.Size(416, 47)
        '
        'btnFinalizar
        '
        Me.btnFinalizar.Location = New System.Drawing.Point(180, 8)
        Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(6, 9, 6, 9)
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(0, 0, 19, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(93, 25)
        '
        'btnAyuda
        '
        Me.btnAyuda.Location = New System.Drawing.Point(0, 14)
        Me.btnAyuda.Margin = New System.Windows.Forms.Padding(6, 9, 6, 9)
        Me.btnAyuda.Padding = New System.Windows.Forms.Padding(0, 0, 19, 0)
        Me.btnAyuda.Size = New System.Drawing.Size(85, 25)
        Me.btnAyuda.Visible = False
        '
        'pnlPantallas
        '
        Me.pnlPantallas.Controls.Add(Me.UsrInformacionInicial1)
        Me.pnlPantallas.Controls.Add(Me.UsrSeleccionTipoDeposito1)
        Me.pnlPantallas.Controls.Add(Me.UsrConfirmacionMemoria1)
        Me.pnlPantallas.Controls.Add(Me.UsrConfirmacion1)
        Me.pnlPantallas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPantallas.Location = New System.Drawing.Point(13, 57)
        Me.pnlPantallas.Name = "pnlPantallas"
        Me.pnlPantallas.Size = New System.Drawing.Size(416, 296)
        Me.pnlPantallas.TabIndex = 11
        '
        'UsrInformacionInicial1
        '
        Me.UsrInformacionInicial1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrInformacionInicial1.Location = New System.Drawing.Point(0, 0)
        Me.UsrInformacionInicial1.Margin = New System.Windows.Forms.Padding(6)
        Me.UsrInformacionInicial1.Name = "UsrInformacionInicial1"
        Me.UsrInformacionInicial1.Padding = New System.Windows.Forms.Padding(37)
        Me.UsrInformacionInicial1.Size = New System.Drawing.Size(416, 296)
        Me.UsrInformacionInicial1.TabIndex = 13
        '
        'UsrSeleccionTipoDeposito1
        '
        Me.UsrSeleccionTipoDeposito1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrSeleccionTipoDeposito1.Location = New System.Drawing.Point(0, 0)
        Me.UsrSeleccionTipoDeposito1.Margin = New System.Windows.Forms.Padding(6)
        Me.UsrSeleccionTipoDeposito1.Name = "UsrSeleccionTipoDeposito1"
        Me.UsrSeleccionTipoDeposito1.Padding = New System.Windows.Forms.Padding(37)
        Me.UsrSeleccionTipoDeposito1.Size = New System.Drawing.Size(416, 296)
        Me.UsrSeleccionTipoDeposito1.TabIndex = 14
        '
        'UsrConfirmacionMemoria1
        '
        Me.UsrConfirmacionMemoria1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrConfirmacionMemoria1.Location = New System.Drawing.Point(0, 0)
        Me.UsrConfirmacionMemoria1.Margin = New System.Windows.Forms.Padding(6)
        Me.UsrConfirmacionMemoria1.Name = "UsrConfirmacionMemoria1"
        Me.UsrConfirmacionMemoria1.Padding = New System.Windows.Forms.Padding(37)
        Me.UsrConfirmacionMemoria1.Size = New System.Drawing.Size(416, 296)
        Me.UsrConfirmacionMemoria1.TabIndex = 11
        '
        'UsrConfirmacion1
        '
        Me.UsrConfirmacion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrConfirmacion1.Location = New System.Drawing.Point(0, 0)
        Me.UsrConfirmacion1.Margin = New System.Windows.Forms.Padding(6)
        Me.UsrConfirmacion1.Name = "UsrConfirmacion1"
        Me.UsrConfirmacion1.Padding = New System.Windows.Forms.Padding(37)
        Me.UsrConfirmacion1.Size = New System.Drawing.Size(416, 296)
        Me.UsrConfirmacion1.TabIndex = 12
        '
        'FrmCambioTipo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 414)
        Me.Controls.Add(Me.pnlPantallas)
        Me.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.Name = "FrmCambioTipo"
        Me.Padding = New System.Windows.Forms.Padding(13, 14, 13, 14)
        Me.Text = "Cambiar tipo del formulario"
        Me.Controls.SetChildIndex(Me.pnlBotones, 0)
        Me.Controls.SetChildIndex(Me.pnlPantallas, 0)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlPantallas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPantallas As System.Windows.Forms.Panel
    Friend WithEvents UsrInformacionInicial1 As BradeTo.D2.Cliente.CambioTipo.usrInformacionInicial
    Friend WithEvents UsrSeleccionTipoDeposito1 As usrSeleccionTipoDeposito
    Friend WithEvents UsrConfirmacionMemoria1 As CambioTipo.usrConfirmacionMemoria
    Friend WithEvents UsrConfirmacion1 As CambioTipo.usrConfirmacion

End Class
End Namespace
