Namespace GeneracionEnvio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UsrFicheroPDF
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
        Me.lbInfo1 = New System.Windows.Forms.Label()
        Me.txtFicheroPDF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero()
        Me.lbInfo2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbInfo1
        '
        Me.lbInfo1.AutoSize = True
        Me.lbInfo1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbInfo1.Location = New System.Drawing.Point(10, 10)
        Me.lbInfo1.Name = "lbInfo1"
        Me.lbInfo1.Size = New System.Drawing.Size(118, 13)
        Me.lbInfo1.TabIndex = 0
        Me.lbInfo1.Text = "Seleccione el fichero ..."
        '
        'txtFicheroPDF
        '
        Me.txtFicheroPDF.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFicheroPDF.Location = New System.Drawing.Point(10, 46)
        Me.txtFicheroPDF.Name = "txtFicheroPDF"
        Me.txtFicheroPDF.NombreCampo = "Fichero"
        Me.txtFicheroPDF.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.txtFicheroPDF.Size = New System.Drawing.Size(390, 45)
        Me.txtFicheroPDF.TabIndex = 5
        Me.txtFicheroPDF.TabStop = False
        Me.txtFicheroPDF.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.BotonCarpeta
        Me.txtFicheroPDF.Titulo = "Fichero:"
        '
        'lbInfo2
        '
        Me.lbInfo2.AutoSize = True
        Me.lbInfo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbInfo2.ForeColor = System.Drawing.Color.Red
        Me.lbInfo2.Location = New System.Drawing.Point(10, 23)
        Me.lbInfo2.Name = "lbInfo2"
        Me.lbInfo2.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.lbInfo2.Size = New System.Drawing.Size(118, 23)
        Me.lbInfo2.TabIndex = 6
        Me.lbInfo2.Text = "Seleccione el fichero ..."
        '
        'UsrFicheroPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtFicheroPDF)
        Me.Controls.Add(Me.lbInfo2)
        Me.Controls.Add(Me.lbInfo1)
        Me.Name = "UsrFicheroPDF"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(410, 115)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbInfo1 As Label
    Friend WithEvents txtFicheroPDF As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents lbInfo2 As Label
End Class
End Namespace
