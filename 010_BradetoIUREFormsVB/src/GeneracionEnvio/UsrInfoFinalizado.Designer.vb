Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrInfoFinalizado
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.lbInfo = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lbInfo
        '
        Me.lbInfo.BackColor = System.Drawing.SystemColors.Window
        Me.lbInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbInfo.Location = New System.Drawing.Point(10, 15)
        Me.lbInfo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lbInfo.Multiline = True
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.ReadOnly = True
        Me.lbInfo.Size = New System.Drawing.Size(399, 155)
        Me.lbInfo.TabIndex = 0
        Me.lbInfo.TabStop = False
        Me.lbInfo.Text = "Se va a generar el envío en..."
        '
        'UsrInfoFinalizado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbInfo)
        Me.Name = "UsrInfoFinalizado"
        Me.Padding = New System.Windows.Forms.Padding(10, 15, 10, 10)
        Me.Size = New System.Drawing.Size(419, 180)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbInfo As TextBox
End Class
End Namespace
