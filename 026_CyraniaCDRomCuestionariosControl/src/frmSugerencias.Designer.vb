<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSugerencias
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSugerencias))
        Me.lblInfo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnImprimir = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlArriba = New System.Windows.Forms.Panel
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.txtSugerencias = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlBotones.SuspendLayout()
        Me.pnlArriba.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(5, 34)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(559, 54)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "El texto consignado abajo será remitido a la Central de Balances junto con los da" & _
            "tos." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Por favor, háganos llegar cuan" & _
            "tas sugerencias, consultas, comentarios, etc. que considere oportunos."
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnImprimir)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 468)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(569, 44)
        Me.pnlBotones.TabIndex = 2
        '
        'btnImprimir
        '
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.AutoSize = True
        Me.btnImprimir.Imagen = CType(resources.GetObject("btnImprimir.Imagen"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(12, 7)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(73, 25)
        Me.btnImprimir.TabIndex = 2
        Me.btnImprimir.Text = "Imprimir"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(454, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Imagen = CType(resources.GetObject("btnAceptar.Imagen"), System.Drawing.Image)
        Me.btnAceptar.Location = New System.Drawing.Point(363, 7)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlArriba
        '
        Me.pnlArriba.Controls.Add(Me.Etiqueta1)
        Me.pnlArriba.Controls.Add(Me.lblInfo)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlArriba.Location = New System.Drawing.Point(0, 0)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlArriba.Size = New System.Drawing.Size(569, 93)
        Me.pnlArriba.TabIndex = 2
        '
        'Etiqueta1
        '
        Me.Etiqueta1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Etiqueta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Etiqueta1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(5, 5)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(559, 19)
        Me.Etiqueta1.TabIndex = 2
        Me.Etiqueta1.Text = "Sugerencias"
        Me.Etiqueta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSugerencias
        '
        Me.txtSugerencias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSugerencias.Location = New System.Drawing.Point(0, 93)
        Me.txtSugerencias.LongitudMaxima = 1000
        Me.txtSugerencias.MostrarErrorProvider = False
        Me.txtSugerencias.MostrarMarcaObligatorio = False
        Me.txtSugerencias.MostrarTitulo = False
        Me.txtSugerencias.Multilinea = True
        Me.txtSugerencias.Name = "txtSugerencias"
        Me.txtSugerencias.Size = New System.Drawing.Size(569, 375)
        Me.txtSugerencias.TabIndex = 0
        Me.txtSugerencias.TransformarChr13Multilinea = False
        '
        'frmSugerencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(569, 512)
        Me.Controls.Add(Me.txtSugerencias)
        Me.Controls.Add(Me.pnlArriba)
        Me.Controls.Add(Me.pnlBotones)
        Me.MinimizeBox = False
        Me.Name = "frmSugerencias"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sugerencias"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlArriba.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblInfo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents txtSugerencias As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnImprimir As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
