Namespace CreacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrIntroduccion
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
        Me.Etiqueta2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.Etiqueta3 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.SuspendLayout()
        '
        'Etiqueta2
        '
        Me.Etiqueta2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta2.Location = New System.Drawing.Point(178, 170)
        Me.Etiqueta2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Etiqueta2.Name = "Etiqueta2"
        Me.Etiqueta2.Size = New System.Drawing.Size(464, 113)
        Me.Etiqueta2.TabIndex = 9
        Me.Etiqueta2.Text = "En las siguientes pantallas este asistente le guiará paso a paso para confeccionar" & _
            " su formulario."
        Me.Etiqueta2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Etiqueta3
        '
        Me.Etiqueta3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta3.Location = New System.Drawing.Point(154, 57)
        Me.Etiqueta3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Etiqueta3.Name = "Etiqueta3"
        Me.Etiqueta3.Size = New System.Drawing.Size(512, 113)
        Me.Etiqueta3.TabIndex = 8
        Me.Etiqueta3.Text = "Bienvenido al asistente para la cumplimentación de formularios IURE."
        Me.Etiqueta3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'usrIntroduccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Etiqueta2)
        Me.Controls.Add(Me.Etiqueta3)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "usrIntroduccion"
        Me.Size = New System.Drawing.Size(781, 338)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Etiqueta2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents Etiqueta3 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

End Class
End Namespace
