Imports Galvelor.GARRATRA.Utiles
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoEnvio
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Práctico para Windows Forms sobrecarga a Dispose() para limpiar la lista del componente.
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
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFechaEnvio = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.lblTelematica = New System.Windows.Forms.Label()
        Me.txtMensaje = New System.Windows.Forms.TextBox()
        Me.btnPDFInstanciaHuella = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnPDFAcuse = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.txtPathInstanciaHuella = New System.Windows.Forms.Label()
        Me.txtPathAcuse = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPathZip = New System.Windows.Forms.TextBox()
        Me.pnlTextos = New System.Windows.Forms.Panel()
        Me.txtSubsanacion = New System.Windows.Forms.TextBox()
        Me.pnlBotones.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlTextos.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnFinalizar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(9, 505)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.pnlBotones.Size = New System.Drawing.Size(631, 41)
        Me.pnlBotones.TabIndex = 1
        '
        'btnFinalizar
        '
        Me.btnFinalizar.AutoSize = True
        Me.btnFinalizar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFinalizar.Location = New System.Drawing.Point(539, 10)
        Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(0, 0, 9, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(92, 29)
        Me.btnFinalizar.TabIndex = 1
        Me.btnFinalizar.Text = "Aceptar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Desplegable
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.BradeTo.D2.Cliente.My.Resources.Resources.D21
        Me.PictureBox1.Location = New System.Drawing.Point(2, 4)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(47, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(446, 49)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Información del último envío correcto"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(9, 10)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(631, 53)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(12, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fecha Envío:"
        '
        'txtFechaEnvio
        '
        Me.txtFechaEnvio.BackColor = System.Drawing.SystemColors.Window
        Me.txtFechaEnvio.Location = New System.Drawing.Point(103, 21)
        Me.txtFechaEnvio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFechaEnvio.Name = "txtFechaEnvio"
        Me.txtFechaEnvio.ReadOnly = True
        Me.txtFechaEnvio.Size = New System.Drawing.Size(116, 23)
        Me.txtFechaEnvio.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Referencia:"
        '
        'txtReferencia
        '
        Me.txtReferencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtReferencia.Location = New System.Drawing.Point(103, 58)
        Me.txtReferencia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.ReadOnly = True
        Me.txtReferencia.Size = New System.Drawing.Size(339, 23)
        Me.txtReferencia.TabIndex = 3
        '
        'lblTelematica
        '
        Me.lblTelematica.AutoSize = True
        Me.lblTelematica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTelematica.Location = New System.Drawing.Point(12, 98)
        Me.lblTelematica.Name = "lblTelematica"
        Me.lblTelematica.Size = New System.Drawing.Size(140, 17)
        Me.lblTelematica.TabIndex = 4
        Me.lblTelematica.Text = "Telemática Completa"
        '
        'txtMensaje
        '
        Me.txtMensaje.Location = New System.Drawing.Point(12, 118)
        Me.txtMensaje.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(606, 104)
        Me.txtMensaje.TabIndex = 5
        '
        'btnPDFInstanciaHuella
        '
        Me.btnPDFInstanciaHuella.CausesValidation = False
        Me.btnPDFInstanciaHuella.Location = New System.Drawing.Point(12, 292)
        Me.btnPDFInstanciaHuella.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPDFInstanciaHuella.Name = "btnPDFInstanciaHuella"
        Me.btnPDFInstanciaHuella.Size = New System.Drawing.Size(199, 41)
        Me.btnPDFInstanciaHuella.TabIndex = 6
        Me.btnPDFInstanciaHuella.Text = "Abrir PDF Instancia-Huella"
        Me.btnPDFInstanciaHuella.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Simple
        '
        'btnPDFAcuse
        '
        Me.btnPDFAcuse.CausesValidation = False
        Me.btnPDFAcuse.Location = New System.Drawing.Point(12, 340)
        Me.btnPDFAcuse.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPDFAcuse.Name = "btnPDFAcuse"
        Me.btnPDFAcuse.Size = New System.Drawing.Size(199, 41)
        Me.btnPDFAcuse.TabIndex = 7
        Me.btnPDFAcuse.Text = "Abrir PDF Acuse de recibo"
        Me.btnPDFAcuse.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Simple
        '
        'txtPathInstanciaHuella
        '
        Me.txtPathInstanciaHuella.Location = New System.Drawing.Point(218, 292)
        Me.txtPathInstanciaHuella.Name = "txtPathInstanciaHuella"
        Me.txtPathInstanciaHuella.Size = New System.Drawing.Size(400, 41)
        Me.txtPathInstanciaHuella.TabIndex = 8
        Me.txtPathInstanciaHuella.Text = "Huella"
        '
        'txtPathAcuse
        '
        Me.txtPathAcuse.Location = New System.Drawing.Point(218, 340)
        Me.txtPathAcuse.Name = "txtPathAcuse"
        Me.txtPathAcuse.Size = New System.Drawing.Size(400, 41)
        Me.txtPathAcuse.TabIndex = 9
        Me.txtPathAcuse.Text = "Acuse"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(12, 242)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Ruta del zip:"
        '
        'txtPathZip
        '
        Me.txtPathZip.BackColor = System.Drawing.SystemColors.Window
        Me.txtPathZip.Location = New System.Drawing.Point(103, 239)
        Me.txtPathZip.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPathZip.Multiline = True
        Me.txtPathZip.Name = "txtPathZip"
        Me.txtPathZip.ReadOnly = True
        Me.txtPathZip.Size = New System.Drawing.Size(515, 25)
        Me.txtPathZip.TabIndex = 11
        '
        'pnlTextos
        '
        Me.pnlTextos.Controls.Add(Me.txtSubsanacion)
        Me.pnlTextos.Controls.Add(Me.txtPathZip)
        Me.pnlTextos.Controls.Add(Me.Label3)
        Me.pnlTextos.Controls.Add(Me.txtPathAcuse)
        Me.pnlTextos.Controls.Add(Me.txtPathInstanciaHuella)
        Me.pnlTextos.Controls.Add(Me.btnPDFAcuse)
        Me.pnlTextos.Controls.Add(Me.btnPDFInstanciaHuella)
        Me.pnlTextos.Controls.Add(Me.txtMensaje)
        Me.pnlTextos.Controls.Add(Me.lblTelematica)
        Me.pnlTextos.Controls.Add(Me.txtReferencia)
        Me.pnlTextos.Controls.Add(Me.Label2)
        Me.pnlTextos.Controls.Add(Me.txtFechaEnvio)
        Me.pnlTextos.Controls.Add(Me.Label1)
        Me.pnlTextos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTextos.Location = New System.Drawing.Point(9, 63)
        Me.pnlTextos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pnlTextos.Name = "pnlTextos"
        Me.pnlTextos.Size = New System.Drawing.Size(631, 442)
        Me.pnlTextos.TabIndex = 2
        '
        'txtSubsanacion
        '
        Me.txtSubsanacion.Location = New System.Drawing.Point(12, 391)
        Me.txtSubsanacion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSubsanacion.Multiline = True
        Me.txtSubsanacion.Name = "txtSubsanacion"
        Me.txtSubsanacion.Size = New System.Drawing.Size(606, 46)
        Me.txtSubsanacion.TabIndex = 12
        '
        'frmInfoEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(649, 556)
        Me.Controls.Add(Me.pnlTextos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfoEnvio"
        Me.Padding = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.ShowInTaskbar = False
        Me.Text = "Información último envío"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlTextos.ResumeLayout(False)
        Me.pnlTextos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Protected Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Protected Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected Friend WithEvents btnFinalizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFechaEnvio As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtReferencia As System.Windows.Forms.TextBox
    Friend WithEvents lblTelematica As System.Windows.Forms.Label
    Friend WithEvents txtMensaje As System.Windows.Forms.TextBox
    Friend WithEvents btnPDFInstanciaHuella As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnPDFAcuse As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents txtPathInstanciaHuella As System.Windows.Forms.Label
    Friend WithEvents txtPathAcuse As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPathZip As System.Windows.Forms.TextBox
    Protected Friend WithEvents pnlTextos As System.Windows.Forms.Panel
    Friend WithEvents txtSubsanacion As System.Windows.Forms.TextBox
End Class
