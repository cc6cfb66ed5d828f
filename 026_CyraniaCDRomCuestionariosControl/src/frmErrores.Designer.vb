<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
 Partial Class frmErrores
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.lblConsultas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblCumplimentacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblError = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblDescripcionError = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.SuspendLayout()
        '
        'lblConsultas
        '
        Me.lblConsultas.BackColor = System.Drawing.SystemColors.Info
        Me.lblConsultas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblConsultas.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultas.Location = New System.Drawing.Point(10, 9)
        Me.lblConsultas.Name = "lblConsultas"
        Me.lblConsultas.Size = New System.Drawing.Size(400, 23)
        Me.lblConsultas.TabIndex = 0
        Me.lblConsultas.Text = "Consultas e incidencias"
        Me.lblConsultas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCumplimentacion
        '
        Me.lblCumplimentacion.AutoSize = True
        Me.lblCumplimentacion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCumplimentacion.Location = New System.Drawing.Point(104, 189)
        Me.lblCumplimentacion.Name = "lblCumplimentacion"
        Me.lblCumplimentacion.Size = New System.Drawing.Size(200, 16)
        Me.lblCumplimentacion.TabIndex = 2
        Me.lblCumplimentacion.Text = "Cumplimentación del cuestionario"
        Me.lblCumplimentacion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(174, 350)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(192, 36)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(37, 16)
        Me.lblError.TabIndex = 5
        Me.lblError.Text = "Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDescripcionError
        '
        Me.lblDescripcionError.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblDescripcionError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDescripcionError.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcionError.ForeColor = System.Drawing.SystemColors.Window
        Me.lblDescripcionError.Location = New System.Drawing.Point(10, 56)
        Me.lblDescripcionError.Name = "lblDescripcionError"
        Me.lblDescripcionError.Size = New System.Drawing.Size(403, 121)
        Me.lblDescripcionError.TabIndex = 6
        Me.lblDescripcionError.Text = "Descripcion del error"
        '
        'lblInformacion
        '
        Me.lblInformacion.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInformacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.ForeColor = System.Drawing.SystemColors.Window
        Me.lblInformacion.Location = New System.Drawing.Point(9, 210)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(403, 127)
        Me.lblInformacion.TabIndex = 7
        Me.lblInformacion.Text = "Descripcion del error"
        '
        'frmErrores
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(421, 381)
        Me.Controls.Add(Me.lblInformacion)
        Me.Controls.Add(Me.lblDescripcionError)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lblCumplimentacion)
        Me.Controls.Add(Me.lblConsultas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmErrores"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConsultas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblCumplimentacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblError As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblDescripcionError As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
End Class
