<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnadirFicheroAdjunto
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTrimestre = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.txtFicheroAdjunto = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.btnExaminar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.cbCategorias = New Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.SuspendLayout()
        '
        'lblTrimestre
        '
        Me.lblTrimestre.AutoSize = True
        Me.lblTrimestre.Location = New System.Drawing.Point(12, 12)
        Me.lblTrimestre.Name = "lblTrimestre"
        Me.lblTrimestre.TabIndex = 0
        '
        'txtFicheroAdjunto
        '
        Me.txtFicheroAdjunto.Location = New System.Drawing.Point(12, 40)
        Me.txtFicheroAdjunto.Name = "txtFicheroAdjunto"
        Me.txtFicheroAdjunto.Size = New System.Drawing.Size(420, 21)
        Me.txtFicheroAdjunto.TabIndex = 1
        '
        'btnExaminar
        '
        Me.btnExaminar.Location = New System.Drawing.Point(440, 38)
        Me.btnExaminar.Name = "btnExaminar"
        Me.btnExaminar.Size = New System.Drawing.Size(85, 25)
        Me.btnExaminar.TabIndex = 2
        Me.btnExaminar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Buscar
        '
        'cbCategorias
        '
        Me.cbCategorias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategorias.Location = New System.Drawing.Point(12, 76)
        Me.cbCategorias.Name = "cbCategorias"
        Me.cbCategorias.Size = New System.Drawing.Size(420, 21)
        Me.cbCategorias.TabIndex = 3
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(346, 116)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(85, 25)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(440, 116)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(85, 25)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'frmAnadirFicheroAdjunto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(540, 152)
        Me.Controls.Add(Me.lblTrimestre)
        Me.Controls.Add(Me.txtFicheroAdjunto)
        Me.Controls.Add(Me.btnExaminar)
        Me.Controls.Add(Me.cbCategorias)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnadirFicheroAdjunto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTrimestre As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtFicheroAdjunto As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents btnExaminar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents cbCategorias As Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
