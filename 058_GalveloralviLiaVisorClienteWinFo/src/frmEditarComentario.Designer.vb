<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditarComentario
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
        Me.panelControles = New System.Windows.Forms.Panel
        Me.txtComentario = New System.Windows.Forms.TextBox
        Me.lblClave = New System.Windows.Forms.Label
        Me.panelBotones = New System.Windows.Forms.Panel
        Me.btnBorrarTexto = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.panelControles.SuspendLayout()
        Me.panelBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControles
        '
        Me.panelControles.Controls.Add(Me.txtComentario)
        Me.panelControles.Controls.Add(Me.lblClave)
        Me.panelControles.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelControles.Location = New System.Drawing.Point(0, 0)
        Me.panelControles.Name = "panelControles"
        Me.panelControles.Size = New System.Drawing.Size(385, 270)
        Me.panelControles.TabIndex = 0
        '
        'txtComentario
        '
        Me.txtComentario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComentario.Location = New System.Drawing.Point(5, 44)
        Me.txtComentario.Multiline = True
        Me.txtComentario.Name = "txtComentario"
        Me.txtComentario.Size = New System.Drawing.Size(374, 226)
        Me.txtComentario.TabIndex = 29
        '
        'lblClave
        '
        Me.lblClave.BackColor = System.Drawing.Color.White
        Me.lblClave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClave.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblClave.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClave.Location = New System.Drawing.Point(0, 0)
        Me.lblClave.Name = "lblClave"
        Me.lblClave.Padding = New System.Windows.Forms.Padding(4)
        Me.lblClave.Size = New System.Drawing.Size(385, 41)
        Me.lblClave.TabIndex = 27
        Me.lblClave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelBotones
        '
        Me.panelBotones.Controls.Add(Me.btnBorrarTexto)
        Me.panelBotones.Controls.Add(Me.btnCancelar)
        Me.panelBotones.Controls.Add(Me.btnAceptar)
        Me.panelBotones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBotones.Location = New System.Drawing.Point(0, 270)
        Me.panelBotones.Name = "panelBotones"
        Me.panelBotones.Size = New System.Drawing.Size(385, 41)
        Me.panelBotones.TabIndex = 1
        '
        'btnBorrarTexto
        '
        Me.btnBorrarTexto.Location = New System.Drawing.Point(5, 10)
        Me.btnBorrarTexto.Name = "btnBorrarTexto"
        Me.btnBorrarTexto.Size = New System.Drawing.Size(81, 23)
        Me.btnBorrarTexto.TabIndex = 2
        Me.btnBorrarTexto.Text = "&Borrar texto"
        Me.btnBorrarTexto.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = My.Resources.Resources.Cancelar
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(297, 10)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(82, 23)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Image = My.Resources.Resources.Acceptar
        Me.btnAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAceptar.Location = New System.Drawing.Point(210, 10)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(81, 23)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'frmEditarComentario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(385, 311)
        Me.Controls.Add(Me.panelBotones)
        Me.Controls.Add(Me.panelControles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditarComentario"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editar comentario asociado a la clave"
        Me.panelControles.ResumeLayout(False)
        Me.panelControles.PerformLayout()
        Me.panelBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelControles As System.Windows.Forms.Panel
    Friend WithEvents panelBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents lblClave As System.Windows.Forms.Label
    Friend WithEvents txtComentario As System.Windows.Forms.TextBox
    Friend WithEvents btnBorrarTexto As System.Windows.Forms.Button
End Class
