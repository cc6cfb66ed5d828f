Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardDocumento
    Inherits frmPatronWizard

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
        Me.UsrAdjuntarOEditarTexto1 = New BradeTo.D2.Cliente.Documentos.WizardDocumento.usrAdjuntarOEditarTexto()
        Me.UsrConfirmacion1 = New BradeTo.D2.Cliente.Documentos.WizardDocumento.usrConfirmacion()
        Me.UsrError1 = New BradeTo.D2.Cliente.Documentos.WizardDocumento.usrError()
        Me.UsrSeleccionFichero1 = New BradeTo.D2.Cliente.Documentos.WizardDocumento.usrSeleccionFichero()
        Me.UsrSeleccionTipoFichero1 = New BradeTo.D2.Cliente.Documentos.WizardDocumento.usrSeleccionTipoFichero()
        Me.pnlPantallas = New System.Windows.Forms.Panel()
        Me.pnlBotones.SuspendLayout()
        Me.pnlPantallas.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Location = New System.Drawing.Point(8, 274)
        '
        'btnFinalizar
        '
        Me.btnFinalizar.Location = New System.Drawing.Point(182, 8)
        '
        'UsrAdjuntarOEditarTexto1
        '
        Me.UsrAdjuntarOEditarTexto1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrAdjuntarOEditarTexto1.Location = New System.Drawing.Point(0, 0)
        Me.UsrAdjuntarOEditarTexto1.Name = "UsrAdjuntarOEditarTexto1"
        Me.UsrAdjuntarOEditarTexto1.Size = New System.Drawing.Size(426, 223)
        Me.UsrAdjuntarOEditarTexto1.TabIndex = 8
        Me.UsrAdjuntarOEditarTexto1.TextoEditado = Nothing
        '
        'UsrConfirmacion1
        '
        Me.UsrConfirmacion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrConfirmacion1.Location = New System.Drawing.Point(0, 0)
        Me.UsrConfirmacion1.Name = "UsrConfirmacion1"
        Me.UsrConfirmacion1.Size = New System.Drawing.Size(426, 223)
        Me.UsrConfirmacion1.TabIndex = 9
        '
        'UsrError1
        '
        Me.UsrError1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrError1.InfoError = ""
        Me.UsrError1.Location = New System.Drawing.Point(0, 0)
        Me.UsrError1.Name = "UsrError1"
        Me.UsrError1.Size = New System.Drawing.Size(426, 223)
        Me.UsrError1.TabIndex = 10
        '
        'UsrSeleccionFichero1
        '
        Me.UsrSeleccionFichero1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrSeleccionFichero1.Location = New System.Drawing.Point(0, 0)
        Me.UsrSeleccionFichero1.Name = "UsrSeleccionFichero1"
        Me.UsrSeleccionFichero1.Size = New System.Drawing.Size(426, 223)
        Me.UsrSeleccionFichero1.TabIndex = 11
        '
        'UsrSeleccionTipoFichero1
        '
        Me.UsrSeleccionTipoFichero1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrSeleccionTipoFichero1.Location = New System.Drawing.Point(0, 0)
        Me.UsrSeleccionTipoFichero1.Name = "UsrSeleccionTipoFichero1"
        Me.UsrSeleccionTipoFichero1.Size = New System.Drawing.Size(426, 223)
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
        Me.pnlPantallas.Location = New System.Drawing.Point(8, 51)
        Me.pnlPantallas.Name = "pnlPantallas"
        Me.pnlPantallas.Size = New System.Drawing.Size(426, 223)
        Me.pnlPantallas.TabIndex = 13
        '
        'frmWizardDocumento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(442, 315)
        Me.Controls.Add(Me.pnlPantallas)
        Me.Name = "frmWizardDocumento"
        Me.Text = "Adjuntar documento"
        Me.Controls.SetChildIndex(Me.pnlBotones, 0)
        Me.Controls.SetChildIndex(Me.pnlPantallas, 0)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlPantallas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UsrAdjuntarOEditarTexto1 As BradeTo.D2.Cliente.Documentos.WizardDocumento.usrAdjuntarOEditarTexto
    Friend WithEvents UsrConfirmacion1 As BradeTo.D2.Cliente.Documentos.WizardDocumento.usrConfirmacion
    Friend WithEvents UsrError1 As BradeTo.D2.Cliente.Documentos.WizardDocumento.usrError
    Friend WithEvents UsrSeleccionFichero1 As BradeTo.D2.Cliente.Documentos.WizardDocumento.usrSeleccionFichero
    Friend WithEvents UsrSeleccionTipoFichero1 As BradeTo.D2.Cliente.Documentos.WizardDocumento.usrSeleccionTipoFichero
    Friend WithEvents pnlPantallas As System.Windows.Forms.Panel
End Class
End Namespace
