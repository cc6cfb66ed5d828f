Namespace ImportacionCuest
Partial Class FrmImportarDatos
    Inherits frmPatronWizard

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
        UsrSeleccionFichero1 = New UsrSelecciomFichero()
        UsrCompletarDatos1 = New usrCompletarDatos()
        UsrConfirmacion1 = New usrConfirmacion()
        pnlBotones.SuspendLayout()
        SuspendLayout()
        ' 
        ' btnAnterior
        ' 
        btnAnterior.Location = New System.Drawing.Point(254, 8)
        ' 
        ' btnSiguiente
        ' 
        btnSiguiente.Location = New System.Drawing.Point(336, 8)
        ' 
        ' btnCancelar
        ' 
        btnCancelar.Location = New System.Drawing.Point(423, 8)
        ' 
        ' lblTitulo
        ' 
        lblTitulo.Text = "Importación de datos"
        ' 
        ' pnlBotones
        ' 
        pnlBotones.Location = New System.Drawing.Point(8, 225)
        pnlBotones.Size = New System.Drawing.Size(500, 33)
        ' 
        ' btnFinalizar
        ' 
        btnFinalizar.Location = New System.Drawing.Point(180, 8)
        ' 
        ' btnAyuda
        ' 
        btnAyuda.Visible = False
        ' 
        ' UsrSeleccionFichero1
        ' 
        UsrSeleccionFichero1.Dock = DockStyle.Fill
        UsrSeleccionFichero1.Location = New System.Drawing.Point(8, 51)
        UsrSeleccionFichero1.Name = "UsrSeleccionFichero1"
        UsrSeleccionFichero1.Padding = New Padding(10)
        UsrSeleccionFichero1.Size = New System.Drawing.Size(500, 174)
        UsrSeleccionFichero1.TabIndex = 8
        ' 
        ' UsrCompletarDatos1
        ' 
        UsrCompletarDatos1.Dock = DockStyle.Fill
        UsrCompletarDatos1.Location = New System.Drawing.Point(8, 51)
        UsrCompletarDatos1.Name = "UsrCompletarDatos1"
        UsrCompletarDatos1.Padding = New Padding(10)
        UsrCompletarDatos1.Size = New System.Drawing.Size(500, 174)
        UsrCompletarDatos1.TabIndex = 11
        ' 
        ' UsrConfirmacion1
        ' 
        UsrConfirmacion1.Dock = DockStyle.Fill
        UsrConfirmacion1.Informacion = ""
        UsrConfirmacion1.Location = New System.Drawing.Point(8, 51)
        UsrConfirmacion1.Name = "UsrConfirmacion1"
        UsrConfirmacion1.Padding = New Padding(10)
        UsrConfirmacion1.Size = New System.Drawing.Size(500, 174)
        UsrConfirmacion1.TabIndex = 12
        ' 
        ' FrmImportarDatos
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(516, 266)
        Controls.Add(UsrSeleccionFichero1)
        Controls.Add(UsrCompletarDatos1)
        Controls.Add(UsrConfirmacion1)
        Name = "FrmImportarDatos"
        Text = "Importación de datos"
        Controls.SetChildIndex(pnlBotones, 0)
        Controls.SetChildIndex(UsrConfirmacion1, 0)
        Controls.SetChildIndex(UsrCompletarDatos1, 0)
        Controls.SetChildIndex(UsrSeleccionFichero1, 0)
        pnlBotones.ResumeLayout(False)
        pnlBotones.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents UsrSeleccionFichero1 As UsrSelecciomFichero
    Friend WithEvents UsrCompletarDatos1 As usrCompletarDatos
    Friend WithEvents UsrConfirmacion1 As usrConfirmacion
End Class
End Namespace
