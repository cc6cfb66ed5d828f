Namespace Documentos.WizardDocumento
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrAdjuntarOEditarTexto
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rbSeleccion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.rbAdjuntar = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.rbEditar = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem()
        Me.SuspendLayout()
        '
        'rbSeleccion
        '
        Me.rbSeleccion.AlturaRadioButton = 50
        Me.rbSeleccion.Items.Add(Me.rbAdjuntar)
        Me.rbSeleccion.Items.Add(Me.rbEditar)
        Me.rbSeleccion.Location = New System.Drawing.Point(69, 30)
        Me.rbSeleccion.Name = "rbSeleccion"
        Me.rbSeleccion.Size = New System.Drawing.Size(289, 104)
        Me.rbSeleccion.TabIndex = 8
        '
        'rbAdjuntar
        '
        Me.rbAdjuntar.Text = "Adjuntar un fichero de texto"
        Me.rbAdjuntar.Valor = "0"
        '
        'rbEditar
        '
        Me.rbEditar.Text = "Crear un texto en el editor de textos"
        Me.rbEditar.Valor = "1"
        '
        'usrAdjuntarOEditarTexto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rbSeleccion)
        Me.Name = "usrAdjuntarOEditarTexto"
        Me.Size = New System.Drawing.Size(426, 183)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rbSeleccion As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rbAdjuntar As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rbEditar As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem

End Class
End Namespace
