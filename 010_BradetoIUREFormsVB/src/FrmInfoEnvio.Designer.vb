<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInfoEnvio
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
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
        Me.Panel1.SuspendLayout()
        Me.pnlTextos.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnFinalizar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(13, 728)
        Me.pnlBotones.Margin = New System.Windows.Forms.Padding(5)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 14, 0, 0)
        Me.pnlBotones.Size = New System.Drawing.Size(901, 58)
        Me.pnlBotones.TabIndex = 1
        '
        'btnFinalizar
        '
        Me.btnFinalizar.AutoSize = True
        Me.btnFinalizar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFinalizar.Location = New System.Drawing.Point(782, 14)
        Me.btnFinalizar.Margin = New System.Windows.Forms.Padding(5)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(0, 0, 13, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(119, 36)
        Me.btnFinalizar.TabIndex = 1
        Me.btnFinalizar.Text = "Aceptar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Normal
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(637, 76)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Información del último envío correcto"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(13, 14)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(901, 76)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(17, 35)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fecha Envío:"
        '
        'txtFechaEnvio
        '
        Me.txtFechaEnvio.BackColor = System.Drawing.SystemColors.Window
        Me.txtFechaEnvio.Location = New System.Drawing.Point(147, 30)
        Me.txtFechaEnvio.Margin = New System.Windows.Forms.Padding(5)
        Me.txtFechaEnvio.Name = "txtFechaEnvio"
        Me.txtFechaEnvio.ReadOnly = True
        Me.txtFechaEnvio.Size = New System.Drawing.Size(164, 30)
        Me.txtFechaEnvio.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(17, 88)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Referencia:"
        '
        'txtReferencia
        '
        Me.txtReferencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtReferencia.Location = New System.Drawing.Point(147, 83)
        Me.txtReferencia.Margin = New System.Windows.Forms.Padding(5)
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.ReadOnly = True
        Me.txtReferencia.Size = New System.Drawing.Size(482, 30)
        Me.txtReferencia.TabIndex = 3
        '
        'lblTelematica
        '
        Me.lblTelematica.AutoSize = True
        Me.lblTelematica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTelematica.Location = New System.Drawing.Point(17, 142)
        Me.lblTelematica.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTelematica.Name = "lblTelematica"
        Me.lblTelematica.Size = New System.Drawing.Size(197, 25)
        Me.lblTelematica.TabIndex = 4
        Me.lblTelematica.Text = "Telemática Completa"
        '
        'txtMensaje
        '
        Me.txtMensaje.Location = New System.Drawing.Point(17, 170)
        Me.txtMensaje.Margin = New System.Windows.Forms.Padding(5)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(864, 147)
        Me.txtMensaje.TabIndex = 5
        '
        'btnPDFInstanciaHuella
        '
        Me.btnPDFInstanciaHuella.CausesValidation = False
        Me.btnPDFInstanciaHuella.Location = New System.Drawing.Point(17, 419)
        Me.btnPDFInstanciaHuella.Margin = New System.Windows.Forms.Padding(5)
        Me.btnPDFInstanciaHuella.Name = "btnPDFInstanciaHuella"
        Me.btnPDFInstanciaHuella.Size = New System.Drawing.Size(285, 58)
        Me.btnPDFInstanciaHuella.TabIndex = 6
        Me.btnPDFInstanciaHuella.Text = "Abrir PDF Instancia-Huella"
        Me.btnPDFInstanciaHuella.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Candidato
        '
        'btnPDFAcuse
        '
        Me.btnPDFAcuse.CausesValidation = False
        Me.btnPDFAcuse.Location = New System.Drawing.Point(17, 488)
        Me.btnPDFAcuse.Margin = New System.Windows.Forms.Padding(5)
        Me.btnPDFAcuse.Name = "btnPDFAcuse"
        Me.btnPDFAcuse.Size = New System.Drawing.Size(285, 58)
        Me.btnPDFAcuse.TabIndex = 7
        Me.btnPDFAcuse.Text = "Abrir PDF Acuse de recibo"
        Me.btnPDFAcuse.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Candidato
        '
        'txtPathInstanciaHuella
        '
        Me.txtPathInstanciaHuella.Location = New System.Drawing.Point(312, 419)
        Me.txtPathInstanciaHuella.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.txtPathInstanciaHuella.Name = "txtPathInstanciaHuella"
        Me.txtPathInstanciaHuella.Size = New System.Drawing.Size(572, 58)
        Me.txtPathInstanciaHuella.TabIndex = 8
        Me.txtPathInstanciaHuella.Text = "Huella"
        '
        'txtPathAcuse
        '
        Me.txtPathAcuse.Location = New System.Drawing.Point(312, 488)
        Me.txtPathAcuse.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.txtPathAcuse.Name = "txtPathAcuse"
        Me.txtPathAcuse.Size = New System.Drawing.Size(572, 58)
        Me.txtPathAcuse.TabIndex = 9
        Me.txtPathAcuse.Text = "Acuse"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(17, 349)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 25)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Ruta del zip:"
        '
        'txtPathZip
        '
        Me.txtPathZip.BackColor = System.Drawing.SystemColors.Window
        Me.txtPathZip.Location = New System.Drawing.Point(147, 343)
        Me.txtPathZip.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPathZip.Multiline = True
        Me.txtPathZip.Name = "txtPathZip"
        Me.txtPathZip.ReadOnly = True
        Me.txtPathZip.Size = New System.Drawing.Size(734, 34)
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
        Me.pnlTextos.Location = New System.Drawing.Point(13, 90)
        Me.pnlTextos.Margin = New System.Windows.Forms.Padding(5)
        Me.pnlTextos.Name = "pnlTextos"
        Me.pnlTextos.Size = New System.Drawing.Size(901, 638)
        Me.pnlTextos.TabIndex = 2
        '
        'txtSubsanacion
        '
        Me.txtSubsanacion.Location = New System.Drawing.Point(17, 563)
        Me.txtSubsanacion.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSubsanacion.Multiline = True
        Me.txtSubsanacion.Name = "txtSubsanacion"
        Me.txtSubsanacion.Size = New System.Drawing.Size(864, 64)
        Me.txtSubsanacion.TabIndex = 12
        '
        'FrmInfoEnvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(927, 800)
        Me.Controls.Add(Me.pnlTextos)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInfoEnvio"
        Me.Padding = New System.Windows.Forms.Padding(13, 14, 13, 14)
        Me.ShowInTaskbar = False
        Me.Text = "Información último envío"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTextos.ResumeLayout(False)
        Me.pnlTextos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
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
    Protected Friend WithEvents pnlTextos As Panel
    Friend WithEvents txtSubsanacion As TextBox
End Class
