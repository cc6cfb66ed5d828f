Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrSeleccionFichero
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
        Me.PanelBuscar = New System.Windows.Forms.Panel()
        Me.lblFichero = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnBuscarFichero = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.PanelBuscar.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBuscar
        '
        Me.PanelBuscar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBuscar.Controls.Add(Me.lblFichero)
        Me.PanelBuscar.Controls.Add(Me.btnBuscarFichero)
        Me.PanelBuscar.Location = New System.Drawing.Point(6, 75)
        Me.PanelBuscar.Name = "PanelBuscar"
        Me.PanelBuscar.Size = New System.Drawing.Size(415, 41)
        Me.PanelBuscar.TabIndex = 8
        '
        'lblFichero
        '
        Me.lblFichero.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFichero.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFichero.Location = New System.Drawing.Point(0, 0)
        Me.lblFichero.Name = "lblFichero"
        Me.lblFichero.Size = New System.Drawing.Size(373, 39)
        Me.lblFichero.TabIndex = 1
        Me.lblFichero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBuscarFichero
        '
        Me.btnBuscarFichero.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnBuscarFichero.Location = New System.Drawing.Point(373, 0)
        Me.btnBuscarFichero.MostrarTexto = False
        Me.btnBuscarFichero.Name = "btnBuscarFichero"
        Me.btnBuscarFichero.Padding = New System.Windows.Forms.Padding(8)
        Me.btnBuscarFichero.Size = New System.Drawing.Size(40, 39)
        Me.btnBuscarFichero.TabIndex = 0
        Me.btnBuscarFichero.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.BuscarArchivo
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "Seleccione el fichero que desea adjuntar"
        '
        'Etiqueta1
        '
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(5, 30)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(414, 32)
        Me.Etiqueta1.TabIndex = 9
        Me.Etiqueta1.Text = "Pulse el botón situado a la derecha para seleccionar el fichero que se desea adjun" & _
    "tar"
        '
        'usrSeleccionFichero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Etiqueta1)
        Me.Controls.Add(Me.PanelBuscar)
        Me.Name = "usrSeleccionFichero"
        Me.Size = New System.Drawing.Size(426, 183)
        Me.PanelBuscar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBuscar As System.Windows.Forms.Panel
    Friend WithEvents lblFichero As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnBuscarFichero As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

End Class
End Namespace
