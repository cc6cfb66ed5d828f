<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class usrSelTipoFichero
    Inherits System.Windows.Forms.UserControl

    'El control de usuario reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblIcono = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.rbTipoFicheros = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons()
        Me.SuspendLayout()
        '
        'lblIcono
        '
        Me.lblIcono.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIcono.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIcono.Location = New System.Drawing.Point(556, 113)
        Me.lblIcono.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblIcono.Name = "lblIcono"
        Me.lblIcono.Size = New System.Drawing.Size(121, 105)
        Me.lblIcono.TabIndex = 12
        '
        'rbTipoFicheros
        '
        Me.rbTipoFicheros.AlturaRadioButton = 40
        Me.rbTipoFicheros.Location = New System.Drawing.Point(103, 20)
        Me.rbTipoFicheros.Margin = New System.Windows.Forms.Padding(9)
        Me.rbTipoFicheros.Name = "rbTipoFicheros"
        Me.rbTipoFicheros.Size = New System.Drawing.Size(336, 295)
        Me.rbTipoFicheros.TabIndex = 13
        '
        'usrSelTipoFichero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rbTipoFicheros)
        Me.Controls.Add(Me.lblIcono)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "usrSelTipoFichero"
        Me.Size = New System.Drawing.Size(781, 338)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblIcono As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents rbTipoFicheros As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
End Class
