<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPatronWizard
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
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
        pnlBotones = New Panel()
        btnAyuda = New Galvelor.GARRATRA.Controles.Botones.Boton()
        btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
        btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
        btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        PictureBox1 = New PictureBox()
        lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Panel1 = New Panel()
        pnlBotones.SuspendLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' pnlBotones
        ' 
        pnlBotones.Controls.Add(btnAyuda)
        pnlBotones.Controls.Add(btnAnterior)
        pnlBotones.Controls.Add(btnFinalizar)
        pnlBotones.Controls.Add(btnSiguiente)
        pnlBotones.Controls.Add(btnCancelar)
        pnlBotones.Dock = DockStyle.Bottom
        pnlBotones.Location = New Point(9, 287)
        pnlBotones.Margin = New Padding(3, 4, 3, 4)
        pnlBotones.Name = "pnlBotones"
        pnlBotones.Padding = New Padding(0, 10, 0, 0)
        pnlBotones.Size = New Size(498, 41)
        pnlBotones.TabIndex = 1
        ' 
        ' btnAyuda
        ' 
        btnAyuda.AutoSize = True
        btnAyuda.Dock = DockStyle.Left
        btnAyuda.Location = New Point(0, 10)
        btnAyuda.Margin = New Padding(3, 4, 3, 4)
        btnAyuda.Name = "btnAyuda"
        btnAyuda.Padding = New Padding(0, 0, 9, 0)
        btnAyuda.Size = New Size(84, 29)
        btnAyuda.TabIndex = 4
        btnAyuda.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Ayuda
        ' 
        ' btnAnterior
        ' 
        btnAnterior.AutoSize = True
        btnAnterior.Dock = DockStyle.Right
        btnAnterior.Location = New Point(158, 10)
        btnAnterior.Margin = New Padding(3, 4, 3, 4)
        btnAnterior.Name = "btnAnterior"
        btnAnterior.Padding = New Padding(0, 0, 9, 0)
        btnAnterior.Size = New Size(77, 29)
        btnAnterior.TabIndex = 2
        btnAnterior.Text = "Anterior"
        ' 
        ' btnFinalizar
        ' 
        btnFinalizar.AutoSize = True
        btnFinalizar.Dock = DockStyle.Right
        btnFinalizar.Location = New Point(235, 10)
        btnFinalizar.Margin = New Padding(3, 4, 3, 4)
        btnFinalizar.Name = "btnFinalizar"
        btnFinalizar.Padding = New Padding(0, 0, 9, 0)
        btnFinalizar.Size = New Size(91, 29)
        btnFinalizar.TabIndex = 1
        btnFinalizar.Text = "Finalizar"
        btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Normal
        btnFinalizar.Visible = False
        ' 
        ' btnSiguiente
        ' 
        btnSiguiente.AutoSize = True
        btnSiguiente.Dock = DockStyle.Right
        btnSiguiente.Location = New Point(326, 10)
        btnSiguiente.Margin = New Padding(3, 4, 3, 4)
        btnSiguiente.Name = "btnSiguiente"
        btnSiguiente.Padding = New Padding(0, 0, 9, 0)
        btnSiguiente.Size = New Size(84, 29)
        btnSiguiente.TabIndex = 0
        btnSiguiente.Text = "Siguiente"
        ' 
        ' btnCancelar
        ' 
        btnCancelar.AutoSize = True
        btnCancelar.CausesValidation = False
        btnCancelar.Dock = DockStyle.Right
        btnCancelar.Location = New Point(410, 10)
        btnCancelar.Margin = New Padding(3, 4, 3, 4)
        btnCancelar.Name = "btnCancelar"
        btnCancelar.Size = New Size(88, 29)
        btnCancelar.TabIndex = 3
        btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = My.Resources.Resources.D21
        PictureBox1.Location = New Point(2, 4)
        PictureBox1.Margin = New Padding(3, 4, 3, 4)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(32, 32)
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 6
        PictureBox1.TabStop = False
        ' 
        ' lblTitulo
        ' 
        lblTitulo.Font = New Font("Tahoma", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblTitulo.Location = New Point(47, 0)
        lblTitulo.Name = "lblTitulo"
        lblTitulo.Size = New Size(446, 49)
        lblTitulo.TabIndex = 0
        lblTitulo.Text = "Título"
        lblTitulo.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(PictureBox1)
        Panel1.Controls.Add(lblTitulo)
        Panel1.Dock = DockStyle.Top
        Panel1.Location = New Point(9, 10)
        Panel1.Margin = New Padding(3, 4, 3, 4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(498, 53)
        Panel1.TabIndex = 0
        ' 
        ' frmPatronWizard
        ' 
        AutoScaleDimensions = New SizeF(7F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        ClientSize = New Size(516, 338)
        Controls.Add(Panel1)
        Controls.Add(pnlBotones)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Margin = New Padding(3, 4, 3, 4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmPatronWizard"
        Padding = New Padding(9, 10, 9, 10)
        ShowInTaskbar = False
        pnlBotones.ResumeLayout(False)
        pnlBotones.PerformLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        ResumeLayout(False)

    End Sub

    Protected Friend WithEvents btnAnterior As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents btnSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents PictureBox1 As PictureBox
    Protected Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Protected Friend WithEvents pnlBotones As Panel
    Friend WithEvents Panel1 As Panel
    Protected Friend WithEvents btnFinalizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents btnAyuda As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
