Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrCarpetaDestino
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
        Me.txtFicheroDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtFicheroDestino
        '
        Me.txtFicheroDestino.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFicheroDestino.Location = New System.Drawing.Point(10, 23)
        Me.txtFicheroDestino.Margin = New System.Windows.Forms.Padding(13, 16, 13, 16)
        Me.txtFicheroDestino.Name = "txtFicheroDestino"
        Me.txtFicheroDestino.NombreCampo = "Carpeta de destino"
        Me.txtFicheroDestino.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.txtFicheroDestino.Size = New System.Drawing.Size(390, 55)
        Me.txtFicheroDestino.TabIndex = 2
        Me.txtFicheroDestino.TabStop = False
        Me.txtFicheroDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Grande
        Me.txtFicheroDestino.Titulo = "Carpeta de destino"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Seleccione la carpeta en la que quiere guardar los datos."
        '
        'UsrCarpetaDestino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtFicheroDestino)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UsrCarpetaDestino"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(410, 115)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFicheroDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
End Namespace
