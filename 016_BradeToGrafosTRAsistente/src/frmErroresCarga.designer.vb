<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErroresCarga
    Inherits System.Windows.Forms.Form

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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmErroresCarga))
        Me.pnlRejilla = New System.Windows.Forms.Panel()
        Me.lblTituloRejilla = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.dgvErrores = New System.Windows.Forms.DataGridView()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlRejilla.SuspendLayout()
        CType(Me.dgvErrores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBotones.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRejilla
        '
        Me.pnlRejilla.Controls.Add(Me.lblTituloRejilla)
        Me.pnlRejilla.Controls.Add(Me.dgvErrores)
        Me.pnlRejilla.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRejilla.Location = New System.Drawing.Point(8, 64)
        Me.pnlRejilla.Name = "pnlRejilla"
        Me.pnlRejilla.Size = New System.Drawing.Size(1200, 378)
        Me.pnlRejilla.TabIndex = 0
        '
        'lblTituloRejilla
        '
        Me.lblTituloRejilla.AplicarGradiente = True
        Me.lblTituloRejilla.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTituloRejilla.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloRejilla.ForeColor = System.Drawing.Color.White
        Me.lblTituloRejilla.Location = New System.Drawing.Point(0, 0)
        Me.lblTituloRejilla.Name = "lblTituloRejilla"
        Me.lblTituloRejilla.Size = New System.Drawing.Size(1200, 23)
        Me.lblTituloRejilla.TabIndex = 3
        Me.lblTituloRejilla.Text = "Errores de carga:"
        Me.lblTituloRejilla.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvErrores
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvErrores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvErrores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvErrores.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvErrores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvErrores.Location = New System.Drawing.Point(0, 0)
        Me.dgvErrores.Name = "dgvErrores"
        Me.dgvErrores.Size = New System.Drawing.Size(1200, 378)
        Me.dgvErrores.TabIndex = 0
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(8, 399)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlBotones.Size = New System.Drawing.Size(1200, 43)
        Me.pnlBotones.TabIndex = 12
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(1034, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Confirmar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(1115, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfo.Location = New System.Drawing.Point(8, 8)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(1200, 56)
        Me.pnlInfo.TabIndex = 13
        '
        'lblInfo
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(1200, 56)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'frmErroresCarga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1216, 450)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlRejilla)
        Me.Controls.Add(Me.pnlInfo)
        Me.Name = "frmErroresCarga"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Text = "frmErroresCarga"
        Me.pnlRejilla.ResumeLayout(False)
        CType(Me.dgvErrores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlRejilla As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents dgvErrores As System.Windows.Forms.DataGridView
    Friend WithEvents lblTituloRejilla As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
