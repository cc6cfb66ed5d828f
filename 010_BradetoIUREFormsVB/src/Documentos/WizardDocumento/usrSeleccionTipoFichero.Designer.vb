Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrSeleccionTipoFichero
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
        Me.rbTipoFicheros = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.rbTXT = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbJPG = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbTIF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbPDF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.lblIcono = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.SuspendLayout()
        '
        'rbTipoFicheros
        '
        Me.rbTipoFicheros.AlturaRadioButton = 40
        Me.rbTipoFicheros.Items.Add(Me.rbTXT)
        Me.rbTipoFicheros.Items.Add(Me.rbJPG)
        Me.rbTipoFicheros.Items.Add(Me.rbTIF)
        Me.rbTipoFicheros.Items.Add(Me.rbPDF)
        Me.rbTipoFicheros.Location = New System.Drawing.Point(103, 20)
        Me.rbTipoFicheros.Margin = New System.Windows.Forms.Padding(9, 9, 9, 9)
        Me.rbTipoFicheros.Name = "rbTipoFicheros"
        Me.rbTipoFicheros.Size = New System.Drawing.Size(336, 295)
        Me.rbTipoFicheros.TabIndex = 9
        '
        'rbTXT
        '
        Me.rbTXT.Text = "Texto (.txt)"
        Me.rbTXT.Valor = "0"
        '
        'rbJPG
        '
        Me.rbJPG.Text = "Imagen (.jpg)"
        Me.rbJPG.Valor = "1"
        '
        'rbTIF
        '
        Me.rbTIF.Text = "Imagen (.tif)"
        Me.rbTIF.Valor = "2"
        '
        'rbPDF
        '
        Me.rbPDF.Text = "Documento (.pdf)"
        Me.rbPDF.Valor = "3"
        '
        'lblIcono
        '
        Me.lblIcono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIcono.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIcono.Location = New System.Drawing.Point(556, 111)
        Me.lblIcono.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblIcono.Name = "lblIcono"
        Me.lblIcono.Size = New System.Drawing.Size(121, 105)
        Me.lblIcono.TabIndex = 10
        '
        'usrSeleccionTipoFichero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rbTipoFicheros)
        Me.Controls.Add(Me.lblIcono)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "usrSeleccionTipoFichero"
        Me.Size = New System.Drawing.Size(781, 338)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rbTipoFicheros As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbTXT As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbJPG As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbTIF As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbPDF As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents lblIcono As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

End Class
End Namespace
