Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGeneracionEnvio
    Inherits BradeTo.D2.Cliente.frmPatronWizard

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.UsrFicheroPDF1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrFicheroPDF()
        Me.UsrCarpetaDestino1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrCarpetaDestino()
        Me.UsrInfoFinal1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrInfoFinal()
        Me.UsrInfoInicial1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrInfoInicial()
        Me.UsrInfoInicialBis1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrInfoInicialBis()
        Me.pnlPantallas = New System.Windows.Forms.Panel()
        Me.UsrInfoFinalizado1 = New BradeTo.D2.Cliente.GeneracionEnvio.UsrInfoFinalizado()
        Me.pnlBotones.SuspendLayout()
        Me.pnlPantallas.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Text = "Generación del formulario digital"
        '
        'btnFinalizar
        '
        Me.btnFinalizar.Location = New System.Drawing.Point(180, 8)
        '
        'btnAyuda
        '
        Me.btnAyuda.Visible = False
        '
        'UsrFicheroPDF1
        '
        Me.UsrFicheroPDF1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrFicheroPDF1.Fichero = ""
        Me.UsrFicheroPDF1.Location = New System.Drawing.Point(0, 0)
        Me.UsrFicheroPDF1.Name = "UsrFicheroPDF1"
        Me.UsrFicheroPDF1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrFicheroPDF1.Size = New System.Drawing.Size(426, 183)
        Me.UsrFicheroPDF1.TabIndex = 9
        '
        'UsrCarpetaDestino1
        '
        Me.UsrCarpetaDestino1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrCarpetaDestino1.Location = New System.Drawing.Point(0, 0)
        Me.UsrCarpetaDestino1.Name = "UsrCarpetaDestino1"
        Me.UsrCarpetaDestino1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrCarpetaDestino1.Size = New System.Drawing.Size(426, 183)
        Me.UsrCarpetaDestino1.TabIndex = 9
        '
        'UsrInfoFinal1
        '
        Me.UsrInfoFinal1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrInfoFinal1.Location = New System.Drawing.Point(0, 0)
        Me.UsrInfoFinal1.Name = "UsrInfoFinal1"
        Me.UsrInfoFinal1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrInfoFinal1.Size = New System.Drawing.Size(426, 183)
        Me.UsrInfoFinal1.TabIndex = 11
        '
        'UsrInfoInicial1
        '
        Me.UsrInfoInicial1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrInfoInicial1.Location = New System.Drawing.Point(0, 0)
        Me.UsrInfoInicial1.Name = "UsrInfoInicial1"
        Me.UsrInfoInicial1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrInfoInicial1.Size = New System.Drawing.Size(426, 183)
        Me.UsrInfoInicial1.TabIndex = 12
        '
        'UsrInfoInicialBis1
        '
        Me.UsrInfoInicialBis1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrInfoInicialBis1.Location = New System.Drawing.Point(0, 0)
        Me.UsrInfoInicialBis1.Name = "UsrInfoInicialBis1"
        Me.UsrInfoInicialBis1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrInfoInicialBis1.Size = New System.Drawing.Size(426, 183)
        Me.UsrInfoInicialBis1.TabIndex = 12
        '
        'pnlPantallas
        '
        Me.pnlPantallas.Controls.Add(Me.UsrInfoInicial1)
        Me.pnlPantallas.Controls.Add(Me.UsrInfoInicialBis1)
        Me.pnlPantallas.Controls.Add(Me.UsrCarpetaDestino1)
        Me.pnlPantallas.Controls.Add(Me.UsrFicheroPDF1)
        Me.pnlPantallas.Controls.Add(Me.UsrInfoFinal1)
        Me.pnlPantallas.Controls.Add(Me.UsrInfoFinalizado1)
        Me.pnlPantallas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPantallas.Location = New System.Drawing.Point(8, 51)
        Me.pnlPantallas.Name = "pnlPantallas"
        Me.pnlPantallas.Size = New System.Drawing.Size(426, 183)
        Me.pnlPantallas.TabIndex = 13
        '
        'UsrInfoFinalizado1
        '
        Me.UsrInfoFinalizado1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrInfoFinalizado1.Location = New System.Drawing.Point(0, 0)
        Me.UsrInfoFinalizado1.Name = "UsrInfoFinalizado1"
        Me.UsrInfoFinalizado1.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrInfoFinalizado1.Size = New System.Drawing.Size(426, 183)
        Me.UsrInfoFinalizado1.TabIndex = 13
        '
        'FrmGeneracionEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 275)
        Me.Controls.Add(Me.pnlPantallas)
        Me.Name = "FrmGeneracionEnvio"
        Me.Text = "Generación del formulario digital"
        Me.Controls.SetChildIndex(Me.pnlBotones, 0)
        Me.Controls.SetChildIndex(Me.pnlPantallas, 0)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlPantallas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UsrFicheroPDF1 As UsrFicheroPDF
    Friend WithEvents UsrCarpetaDestino1 As UsrCarpetaDestino
    Friend WithEvents UsrInfoFinal1 As UsrInfoFinal
    Friend WithEvents UsrInfoInicial1 As UsrInfoInicial
    Friend WithEvents UsrInfoInicialBis1 As UsrInfoInicialBis
    Friend WithEvents pnlPantallas As Panel
    Friend WithEvents UsrInfoFinalizado1 As UsrInfoFinalizado
End Class
End Namespace
