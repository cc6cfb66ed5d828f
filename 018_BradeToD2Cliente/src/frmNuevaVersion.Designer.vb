<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevaVersion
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUrl = New System.Windows.Forms.LinkLabel()
        Me.lblTexto1 = New System.Windows.Forms.Label()
        Me.btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblTexto2 = New System.Windows.Forms.Label()
        Me.lblComentarios = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(12, 41)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(91, 13)
        Me.lblUrl.TabIndex = 8
        Me.lblUrl.TabStop = True
        Me.lblUrl.Text = "URL de descarga"
        '
        'lblTexto1
        '
        Me.lblTexto1.AutoSize = True
        Me.lblTexto1.Location = New System.Drawing.Point(12, 19)
        Me.lblTexto1.Name = "lblTexto1"
        Me.lblTexto1.Size = New System.Drawing.Size(447, 13)
        Me.lblTexto1.TabIndex = 7
        Me.lblTexto1.Text = "Existe una nueva versión del aplicativo en el apartado de descargas del Registro E" & _
    "lectrónico."
        '
        'btnCerrar
        '
        Me.btnCerrar.AutoSize = True
        Me.btnCerrar.Location = New System.Drawing.Point(554, 235)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(66, 25)
        Me.btnCerrar.TabIndex = 9
        Me.btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        '
        'lblTexto2
        '
        Me.lblTexto2.Location = New System.Drawing.Point(12, 63)
        Me.lblTexto2.Name = "lblTexto2"
        Me.lblTexto2.Size = New System.Drawing.Size(445, 13)
        Me.lblTexto2.TabIndex = 11
        Me.lblTexto2.Text = "Texto2"
        '
        'lblComentarios
        '
        Me.lblComentarios.Location = New System.Drawing.Point(15, 87)
        Me.lblComentarios.Multiline = True
        Me.lblComentarios.Name = "lblComentarios"
        Me.lblComentarios.ReadOnly = True
        Me.lblComentarios.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.lblComentarios.Size = New System.Drawing.Size(523, 173)
        Me.lblComentarios.TabIndex = 13
        '
        'frmNuevaVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 272)
        Me.Controls.Add(Me.lblComentarios)
        Me.Controls.Add(Me.lblTexto2)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.lblTexto1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmNuevaVersion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nueva versión disponible"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTexto1 As System.Windows.Forms.Label
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblTexto2 As System.Windows.Forms.Label
    Friend WithEvents lblComentarios As TextBox
    Protected Friend WithEvents lblUrl As LinkLabel
End Class
