Namespace CreacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardCreacionFormulario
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
        Me.UsrIntroduccion1 = New usrIntroduccion()
        Me.UsrSeleccionTipoFormulario1 = New usrSeleccionTipoFormulario()
        Me.UsrCompletarDatos1 = New usrCompletarDatos()
        Me.UsrConfirmacion1 = New usrConfirmacion()
        Me.pnlPantallas = New System.Windows.Forms.Panel()
        Me.pnlBotones.SuspendLayout
        Me.pnlPantallas.SuspendLayout
        Me.SuspendLayout
        '
        'lblTitulo
        '
        Me.lblTitulo.Text = "Creación de un nuevo formulario"
        '
        'pnlBotones
        '
        Me.pnlBotones.Location = New System.Drawing.Point(8, 298)
        '
        'btnFinalizar
        '
        Me.btnFinalizar.Location = New System.Drawing.Point(180, 8)
        '
        'UsrIntroduccion1
        '
        Me.UsrIntroduccion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrIntroduccion1.Location = New System.Drawing.Point(0, 0)
        Me.UsrIntroduccion1.Name = "UsrIntroduccion1"
        Me.UsrIntroduccion1.Size = New System.Drawing.Size(426, 247)
        Me.UsrIntroduccion1.TabIndex = 0
        '
        'UsrSeleccionTipoFormulario1
        '
        Me.UsrSeleccionTipoFormulario1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrSeleccionTipoFormulario1.Location = New System.Drawing.Point(0, 0)
        Me.UsrSeleccionTipoFormulario1.Name = "UsrSeleccionTipoFormulario1"
        Me.UsrSeleccionTipoFormulario1.Size = New System.Drawing.Size(426, 247)
        Me.UsrSeleccionTipoFormulario1.TabIndex = 8
        '
        'UsrCompletarDatos1
        '
        Me.UsrCompletarDatos1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrCompletarDatos1.Location = New System.Drawing.Point(0, 0)
        Me.UsrCompletarDatos1.Name = "UsrCompletarDatos1"
        Me.UsrCompletarDatos1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrCompletarDatos1.Size = New System.Drawing.Size(426, 247)
        Me.UsrCompletarDatos1.TabIndex = 10
        '
        'UsrConfirmacion1
        '
        Me.UsrConfirmacion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrConfirmacion1.Location = New System.Drawing.Point(0, 0)
        Me.UsrConfirmacion1.Name = "UsrConfirmacion1"
        Me.UsrConfirmacion1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrConfirmacion1.Size = New System.Drawing.Size(426, 247)
        Me.UsrConfirmacion1.TabIndex = 12
        '
        'pnlPantallas
        '
        Me.pnlPantallas.Controls.Add(Me.UsrIntroduccion1)
        Me.pnlPantallas.Controls.Add(Me.UsrSeleccionTipoFormulario1)
        Me.pnlPantallas.Controls.Add(Me.UsrCompletarDatos1)
        Me.pnlPantallas.Controls.Add(Me.UsrConfirmacion1)
        Me.pnlPantallas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPantallas.Location = New System.Drawing.Point(8, 51)
        Me.pnlPantallas.Name = "pnlPantallas"
        Me.pnlPantallas.Size = New System.Drawing.Size(426, 247)
        Me.pnlPantallas.TabIndex = 13
        '
        'frmWizardCreacionFormulario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.ClientSize = New System.Drawing.Size(442, 339)
        Me.Controls.Add(Me.pnlPantallas)
        Me.Name = "frmWizardCreacionFormulario"
        Me.Text = "Creación de un nuevo formulario"
        Me.Controls.SetChildIndex(Me.pnlBotones, 0)
        Me.Controls.SetChildIndex(Me.pnlPantallas, 0)
        Me.pnlBotones.ResumeLayout(false)
        Me.pnlBotones.PerformLayout
        Me.pnlPantallas.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents UsrIntroduccion1 As usrIntroduccion
    Friend WithEvents UsrSeleccionTipoFormulario1 As usrSeleccionTipoFormulario
    Friend WithEvents UsrCompletarDatos1 As usrCompletarDatos
    Friend WithEvents UsrConfirmacion1 As usrConfirmacion
    Friend WithEvents pnlPantallas As System.Windows.Forms.Panel
End Class
End Namespace
