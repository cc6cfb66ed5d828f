Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrConfirmacion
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
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.txtHuellaESEF = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblInformacion
        '
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.Location = New System.Drawing.Point(58, 19)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(356, 93)
        Me.lblInformacion.TabIndex = 8
        '
        'txtHuellaESEF
        '
        Me.txtHuellaESEF.BackColor = System.Drawing.Color.White
        Me.txtHuellaESEF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHuellaESEF.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.txtHuellaESEF.ForeColor = System.Drawing.Color.Red
        Me.txtHuellaESEF.Location = New System.Drawing.Point(58, 115)
        Me.txtHuellaESEF.Multiline = True
        Me.txtHuellaESEF.Name = "txtHuellaESEF"
        Me.txtHuellaESEF.ReadOnly = True
        Me.txtHuellaESEF.Size = New System.Drawing.Size(356, 105)
        Me.txtHuellaESEF.TabIndex = 9
        Me.txtHuellaESEF.TabStop = False
        '
        'usrConfirmacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtHuellaESEF)
        Me.Controls.Add(Me.lblInformacion)
        Me.Name = "usrConfirmacion"
        Me.Size = New System.Drawing.Size(426, 223)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtHuellaESEF As TextBox
End Class
End Namespace
