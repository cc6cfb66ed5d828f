Namespace ImportacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsrSelecciomFichero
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
        Me.lbMD5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtFicheroDestino
        '
        Me.txtFicheroDestino.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFicheroDestino.Location = New System.Drawing.Point(10, 23)
        Me.txtFicheroDestino.Name = "txtFicheroDestino"
        Me.txtFicheroDestino.NombreCampo = "Fichero"
        Me.txtFicheroDestino.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.txtFicheroDestino.Size = New System.Drawing.Size(407, 55)
        Me.txtFicheroDestino.TabIndex = 4
        Me.txtFicheroDestino.TabStop = False
        Me.txtFicheroDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.AbrirDocumento
        Me.txtFicheroDestino.Titulo = "Fichero:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(266, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Seleccione el fichero del cual quiere importar los datos."
        '
        'lbMD5
        '
        Me.lbMD5.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbMD5.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.lbMD5.ForeColor = System.Drawing.Color.Blue
        Me.lbMD5.Location = New System.Drawing.Point(10, 78)
        Me.lbMD5.Name = "lbMD5"
        Me.lbMD5.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.lbMD5.Size = New System.Drawing.Size(407, 36)
        Me.lbMD5.TabIndex = 7
        '
        'UsrSelecciomFichero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbMD5)
        Me.Controls.Add(Me.txtFicheroDestino)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UsrSelecciomFichero"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(427, 235)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFicheroDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbMD5 As System.Windows.Forms.Label

End Class
End Namespace
