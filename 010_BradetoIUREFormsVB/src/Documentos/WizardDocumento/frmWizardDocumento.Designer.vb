Namespace Documentos.WizardDocumento
    Partial Class frmWizardDocumento
        Inherits frmPatronWizard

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
            Me.UsrAdjuntarOEditarTexto1 = New usrAdjuntarOEditarTexto()
            Me.UsrConfirmacion1 = New usrConfirmacion()
            Me.UsrError1 = New usrError()
            Me.UsrSeleccionFichero1 = New usrSeleccionFichero()
            Me.UsrSeleccionTipoFichero1 = New usrSeleccionTipoFichero()
            Me.pnlPantallas = New System.Windows.Forms.Panel()
            Me.pnlBotones.SuspendLayout()
            Me.pnlPantallas.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnAnterior
            '
            Me.btnAnterior.Location = New System.Drawing.Point(304, 14)
            Me.btnAnterior.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            Me.btnAnterior.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
            Me.btnAnterior.Size = New System.Drawing.Size(131, 36)
            '
            'btnSiguiente
            '
            Me.btnSiguiente.Location = New System.Drawing.Point(435, 14)
            Me.btnSiguiente.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
            Me.btnSiguiente.Size = New System.Drawing.Size(143, 36)
            '
            'btnCancelar
            '
            Me.btnCancelar.Location = New System.Drawing.Point(578, 14)
            Me.btnCancelar.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            '
            'pnlBotones
            '
            Me.pnlBotones.Location = New System.Drawing.Point(22, 403)
            Me.pnlBotones.Size = New System.Drawing.Size(693, 59)
            '
            'btnFinalizar
            '
            Me.btnFinalizar.Location = New System.Drawing.Point(337, 14)
            Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
            Me.btnFinalizar.Size = New System.Drawing.Size(134, 36)
            '
            'btnAyuda
            '
            Me.btnAyuda.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            Me.btnAyuda.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
            Me.btnAyuda.Size = New System.Drawing.Size(115, 36)
            '
            'UsrAdjuntarOEditarTexto1
            '
            Me.UsrAdjuntarOEditarTexto1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UsrAdjuntarOEditarTexto1.Location = New System.Drawing.Point(0, 0)
            Me.UsrAdjuntarOEditarTexto1.Margin = New System.Windows.Forms.Padding(5)
            Me.UsrAdjuntarOEditarTexto1.Name = "UsrAdjuntarOEditarTexto1"
            Me.UsrAdjuntarOEditarTexto1.Size = New System.Drawing.Size(693, 302)
            Me.UsrAdjuntarOEditarTexto1.TabIndex = 8
            Me.UsrAdjuntarOEditarTexto1.TextoEditado = Nothing
            '
            'UsrConfirmacion1
            '
            Me.UsrConfirmacion1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UsrConfirmacion1.Location = New System.Drawing.Point(0, 0)
            Me.UsrConfirmacion1.Margin = New System.Windows.Forms.Padding(5)
            Me.UsrConfirmacion1.Name = "UsrConfirmacion1"
            Me.UsrConfirmacion1.Size = New System.Drawing.Size(693, 302)
            Me.UsrConfirmacion1.TabIndex = 9
            '
            'UsrError1
            '
            Me.UsrError1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UsrError1.InfoError = ""
            Me.UsrError1.Location = New System.Drawing.Point(0, 0)
            Me.UsrError1.Margin = New System.Windows.Forms.Padding(10, 11, 10, 11)
            Me.UsrError1.Name = "UsrError1"
            Me.UsrError1.Size = New System.Drawing.Size(693, 302)
            Me.UsrError1.TabIndex = 10
            '
            'UsrSeleccionFichero1
            '
            Me.UsrSeleccionFichero1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UsrSeleccionFichero1.Location = New System.Drawing.Point(0, 0)
            Me.UsrSeleccionFichero1.Margin = New System.Windows.Forms.Padding(5)
            Me.UsrSeleccionFichero1.Name = "UsrSeleccionFichero1"
            Me.UsrSeleccionFichero1.Size = New System.Drawing.Size(693, 302)
            Me.UsrSeleccionFichero1.TabIndex = 11
            '
            'UsrSeleccionTipoFichero1
            '
            Me.UsrSeleccionTipoFichero1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UsrSeleccionTipoFichero1.ExtensionesPermitidas = Nothing
            Me.UsrSeleccionTipoFichero1.Location = New System.Drawing.Point(0, 0)
            Me.UsrSeleccionTipoFichero1.Margin = New System.Windows.Forms.Padding(5)
            Me.UsrSeleccionTipoFichero1.Name = "UsrSeleccionTipoFichero1"
            Me.UsrSeleccionTipoFichero1.Size = New System.Drawing.Size(693, 302)
            Me.UsrSeleccionTipoFichero1.TabIndex = 12
            '
            'pnlPantallas
            '
            Me.pnlPantallas.Controls.Add(Me.UsrSeleccionTipoFichero1)
            Me.pnlPantallas.Controls.Add(Me.UsrSeleccionFichero1)
            Me.pnlPantallas.Controls.Add(Me.UsrError1)
            Me.pnlPantallas.Controls.Add(Me.UsrConfirmacion1)
            Me.pnlPantallas.Controls.Add(Me.UsrAdjuntarOEditarTexto1)
            Me.pnlPantallas.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnlPantallas.Location = New System.Drawing.Point(22, 101)
            Me.pnlPantallas.Margin = New System.Windows.Forms.Padding(5)
            Me.pnlPantallas.Name = "pnlPantallas"
            Me.pnlPantallas.Size = New System.Drawing.Size(693, 302)
            Me.pnlPantallas.TabIndex = 13
            '
            'frmWizardDocumento
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
            Me.ClientSize = New System.Drawing.Size(737, 487)
            Me.Controls.Add(Me.pnlPantallas)
            Me.Margin = New System.Windows.Forms.Padding(7, 11, 7, 11)
            Me.Name = "frmWizardDocumento"
            Me.Padding = New System.Windows.Forms.Padding(22, 25, 22, 25)
            Me.Text = "Adjuntar documento"
            Me.Controls.SetChildIndex(Me.pnlBotones, 0)
            Me.Controls.SetChildIndex(Me.pnlPantallas, 0)
            Me.pnlBotones.ResumeLayout(False)
            Me.pnlBotones.PerformLayout()
            Me.pnlPantallas.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents UsrAdjuntarOEditarTexto1 As usrAdjuntarOEditarTexto
        Friend WithEvents UsrConfirmacion1 As usrConfirmacion
        Friend WithEvents UsrError1 As usrError
        Friend WithEvents UsrSeleccionFichero1 As usrSeleccionFichero
        Friend WithEvents UsrSeleccionTipoFichero1 As usrSeleccionTipoFichero
        Friend WithEvents pnlPantallas As System.Windows.Forms.Panel

    End Class
End Namespace
