Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrInfoFinal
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
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.lbImpresion = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbInfo
        '
        Me.lbInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbInfo.Location = New System.Drawing.Point(10, 10)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(471, 75)
        Me.lbInfo.TabIndex = 5
        Me.lbInfo.Text = "Se va a generar el envío en..."
        '
        'lbImpresion
        '
        Me.lbImpresion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbImpresion.Location = New System.Drawing.Point(10, 85)
        Me.lbImpresion.Name = "lbImpresion"
        Me.lbImpresion.Size = New System.Drawing.Size(471, 61)
        Me.lbImpresion.TabIndex = 6
        '
        'UsrInfoFinal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbImpresion)
        Me.Controls.Add(Me.lbInfo)
        Me.Name = "UsrInfoFinal"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(491, 198)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbInfo As System.Windows.Forms.Label
    Friend WithEvents lbImpresion As System.Windows.Forms.Label

End Class
End Namespace
