Namespace ImportacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportarDatos
    Inherits frmPatronWizard

    'Descartar invalidaciones de Dispose para limpiar la lista de componentes.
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
        Me.UsrSeleccionFichero1 = New UsrSelecciomFichero()
        Me.UsrTipoFichero1 = New UsrTipoFichero()
        Me.UsrCompletarDatos1 = New BradeTo.D2.Cliente.ImportacionCuest.usrCompletarDatos()
        Me.UsrConfirmacion1 = New BradeTo.D2.Cliente.ImportacionCuest.usrConfirmacion()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAnterior
        '
        Me.btnAnterior.Location = New System.Drawing.Point(254, 8)
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Location = New System.Drawing.Point(336, 8)
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(423, 8)
        '
        'lblTitulo
        '
        Me.lblTitulo.Text = "Importación de datos"
        '
        'pnlBotones
        '
        Me.pnlBotones.Location = New System.Drawing.Point(8, 225)
        Me.pnlBotones.Size = New System.Drawing.Size(500, 33)
        '
        'btnFinalizar
        '
        Me.btnFinalizar.Location = New System.Drawing.Point(180, 8)
        '
        'btnAyuda
        '
        Me.btnAyuda.Visible = False
        '
        'UsrSeleccionFichero1
        '
        Me.UsrSeleccionFichero1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrSeleccionFichero1.Location = New System.Drawing.Point(8, 51)
        Me.UsrSeleccionFichero1.Name = "UsrSeleccionFichero1"
        Me.UsrSeleccionFichero1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrSeleccionFichero1.Size = New System.Drawing.Size(500, 174)
        Me.UsrSeleccionFichero1.TabIndex = 8
        '
        'UsrTipoFichero1
        '
        Me.UsrTipoFichero1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrTipoFichero1.Location = New System.Drawing.Point(8, 51)
        Me.UsrTipoFichero1.Name = "UsrTipoFichero1"
        Me.UsrTipoFichero1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrTipoFichero1.Size = New System.Drawing.Size(500, 174)
        Me.UsrTipoFichero1.TabIndex = 10
        '
        'UsrCompletarDatos1
        '
        Me.UsrCompletarDatos1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrCompletarDatos1.Location = New System.Drawing.Point(8, 51)
        Me.UsrCompletarDatos1.Name = "UsrCompletarDatos1"
        Me.UsrCompletarDatos1.Size = New System.Drawing.Size(500, 174)
        Me.UsrCompletarDatos1.TabIndex = 11
        '
        'UsrConfirmacion1
        '
        Me.UsrConfirmacion1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrConfirmacion1.Informacion = ""
        Me.UsrConfirmacion1.Location = New System.Drawing.Point(8, 51)
        Me.UsrConfirmacion1.Name = "UsrConfirmacion1"
        Me.UsrConfirmacion1.Size = New System.Drawing.Size(500, 174)
        Me.UsrConfirmacion1.TabIndex = 12
        '
        'FrmImportarDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 266)
        Me.Controls.Add(Me.UsrTipoFichero1)
        Me.Controls.Add(Me.UsrSeleccionFichero1)
        Me.Controls.Add(Me.UsrCompletarDatos1)
        Me.Controls.Add(Me.UsrConfirmacion1)
        Me.Name = "FrmImportarDatos"
        Me.Text = "Importación de datos"
        Me.Controls.SetChildIndex(Me.pnlBotones, 0)
        Me.Controls.SetChildIndex(Me.UsrConfirmacion1, 0)
        Me.Controls.SetChildIndex(Me.UsrCompletarDatos1, 0)
        Me.Controls.SetChildIndex(Me.UsrSeleccionFichero1, 0)
        Me.Controls.SetChildIndex(Me.UsrTipoFichero1, 0)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UsrSeleccionFichero1 As UsrSelecciomFichero
    Friend WithEvents UsrTipoFichero1 As UsrTipoFichero
    Friend WithEvents UsrCompletarDatos1 As ImportacionCuest.usrCompletarDatos
    Friend WithEvents UsrConfirmacion1 As ImportacionCuest.usrConfirmacion
End Class
End Namespace
