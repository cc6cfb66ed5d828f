<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportacionXBRL
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportacionXBRL))
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.txtFicheroDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblInfo1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.dlgFichero = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlArriba.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'Etiqueta1
        '
        Me.Etiqueta1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Etiqueta1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Etiqueta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(3, 7)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(452, 19)
        Me.Etiqueta1.TabIndex = 1
        Me.Etiqueta1.Text = "Generación de documento XBRL"
        Me.Etiqueta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(366, 7)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'txtFicheroDestino
        '
        Me.txtFicheroDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFicheroDestino.Location = New System.Drawing.Point(8, 133)
        Me.txtFicheroDestino.MostrarErrorProvider = False
        Me.txtFicheroDestino.MostrarMarcaObligatorio = False
        Me.txtFicheroDestino.Name = "txtFicheroDestino"
        Me.txtFicheroDestino.Size = New System.Drawing.Size(434, 21)
        Me.txtFicheroDestino.TabIndex = 2
        Me.txtFicheroDestino.TabStop = False
        Me.txtFicheroDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Seleccionar
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.txtFicheroDestino)
        Me.Panel1.Controls.Add(Me.lblInfo1)
        Me.Panel1.Location = New System.Drawing.Point(3, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(20)
        Me.Panel1.Size = New System.Drawing.Size(452, 162)
        Me.Panel1.TabIndex = 0
        Me.Panel1.TabStop = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources.Resources.GuardarEnviar
        Me.PictureBox1.Location = New System.Drawing.Point(223, 65)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.Location = New System.Drawing.Point(9, 9)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(433, 121)
        Me.lblInfo1.TabIndex = 0
        Me.lblInfo1.Text = resources.GetString("lblInfo1.Text")
        '
        'pnlArriba
        '
        Me.pnlArriba.Controls.Add(Me.pnlBotones)
        Me.pnlArriba.Controls.Add(Me.Etiqueta1)
        Me.pnlArriba.Controls.Add(Me.Panel1)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlArriba.Location = New System.Drawing.Point(0, 0)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(458, 233)
        Me.pnlArriba.TabIndex = 3
        Me.pnlArriba.TabStop = True
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 194)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(458, 39)
        Me.pnlBotones.TabIndex = 2
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(275, 7)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'dlgFichero
        '
        '
        'frmExportacionXBRL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(458, 233)
        Me.Controls.Add(Me.pnlArriba)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportacionXBRL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Guardar como documento XBRL"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents txtFicheroDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dlgFichero As System.Windows.Forms.SaveFileDialog
End Class
