Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrError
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
        Me.lblError = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.imagenError = New System.Windows.Forms.PictureBox()
        CType(Me.imagenError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblError
        '
        Me.lblError.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(45, 23)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(377, 136)
        Me.lblError.TabIndex = 8
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imagenError
        '
        Me.imagenError.Location = New System.Drawing.Point(3, 73)
        Me.imagenError.Name = "imagenError"
        Me.imagenError.Size = New System.Drawing.Size(36, 36)
        Me.imagenError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imagenError.TabIndex = 9
        Me.imagenError.TabStop = False
        '
        'usrError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.imagenError)
        Me.Controls.Add(Me.lblError)
        Me.Name = "usrError"
        Me.Size = New System.Drawing.Size(426, 183)
        CType(Me.imagenError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblError As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents imagenError As System.Windows.Forms.PictureBox

End Class
End Namespace
