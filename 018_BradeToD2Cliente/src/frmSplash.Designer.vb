<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Version = New System.Windows.Forms.Label()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lbCorreo = New System.Windows.Forms.Label()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Dock = System.Windows.Forms.DockStyle.Top
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(4, 88)
        Me.Version.Name = "Version"
        Me.Version.Padding = New System.Windows.Forms.Padding(12, 0, 0, 0)
        Me.Version.Size = New System.Drawing.Size(395, 20)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Versión:  {0}.{1:00}"
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.Location = New System.Drawing.Point(4, 4)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.ApplicationTitle.Size = New System.Drawing.Size(395, 84)
        Me.ApplicationTitle.TabIndex = 0
        Me.ApplicationTitle.Text = "Depósito digital"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(308, 176)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(78, 27)
        Me.btnAceptar.TabIndex = 2
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'lbCorreo
        '
        Me.lbCorreo.AutoSize = True
        Me.lbCorreo.BackColor = System.Drawing.Color.White
        Me.lbCorreo.ForeColor = System.Drawing.Color.Blue
        Me.lbCorreo.Location = New System.Drawing.Point(17, 176)
        Me.lbCorreo.Name = "lbCorreo"
        Me.lbCorreo.Size = New System.Drawing.Size(146, 13)
        Me.lbCorreo.TabIndex = 6
        Me.lbCorreo.TabStop = True
        Me.lbCorreo.Text = "soporte.d2@proveedor.example"
        '
        'lbInfo
        '
        Me.lbInfo.BackColor = System.Drawing.Color.White
        Me.lbInfo.Location = New System.Drawing.Point(17, 122)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(319, 51)
        Me.lbInfo.TabIndex = 7
        Me.lbInfo.Text = "Para cualquier duda acerca del programa D2 puede ponerse en contacto con nuestro " & _
            "departamento de atención al cliente en la dirección de correo:"
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.BradeTo.D2.Cliente.My.Resources.Resources.Splash
        Me.ClientSize = New System.Drawing.Size(403, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lbCorreo)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents lbCorreo As System.Windows.Forms.Label
    Friend WithEvents lbInfo As System.Windows.Forms.Label

End Class
