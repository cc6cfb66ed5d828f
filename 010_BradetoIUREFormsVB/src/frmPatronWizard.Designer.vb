<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPatronWizard
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnAyuda = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlBotones.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAyuda)
        Me.pnlBotones.Controls.Add(Me.btnAnterior)
        Me.pnlBotones.Controls.Add(Me.btnFinalizar)
        Me.pnlBotones.Controls.Add(Me.btnSiguiente)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(8, 234)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.pnlBotones.Size = New System.Drawing.Size(426, 33)
        Me.pnlBotones.TabIndex = 1
        '
        'btnAyuda
        '
        Me.btnAyuda.AutoSize = True
        Me.btnAyuda.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAyuda.Location = New System.Drawing.Point(0, 8)
        Me.btnAyuda.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAyuda.Size = New System.Drawing.Size(74, 25)
        Me.btnAyuda.TabIndex = 4
        Me.btnAyuda.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Ayuda
        '
        'btnAnterior
        '
        Me.btnAnterior.AutoSize = True
        Me.btnAnterior.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAnterior.Location = New System.Drawing.Point(130, 8)
        Me.btnAnterior.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAnterior.Size = New System.Drawing.Size(66, 25)
        Me.btnAnterior.TabIndex = 2
        Me.btnAnterior.Text = "Anterior"
        '
        'btnFinalizar
        '
        Me.btnFinalizar.AutoSize = True
        Me.btnFinalizar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFinalizar.Location = New System.Drawing.Point(196, 8)
        Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(82, 25)
        Me.btnFinalizar.TabIndex = 1
        Me.btnFinalizar.Text = "Finalizar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Verde
        Me.btnFinalizar.Visible = False
        '
        'btnSiguiente
        '
        Me.btnSiguiente.AutoSize = True
        Me.btnSiguiente.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSiguiente.Location = New System.Drawing.Point(278, 8)
        Me.btnSiguiente.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnSiguiente.Size = New System.Drawing.Size(71, 25)
        Me.btnSiguiente.TabIndex = 0
        Me.btnSiguiente.Text = "Siguiente"
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(349, 8)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Gris
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Bradeto.IURE.FormsVB.My.Resources.Resources.IURE
        Me.PictureBox1.Location = New System.Drawing.Point(2, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(40, 0)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(382, 40)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Título"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(426, 43)
        Me.Panel1.TabIndex = 0
        '
        'frmPatronWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(442, 275)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPatronWizard"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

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
