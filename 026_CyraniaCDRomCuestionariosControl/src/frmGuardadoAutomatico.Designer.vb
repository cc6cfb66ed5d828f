<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGuardadoAutomatico
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Etiqueta2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.chkGuardar = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox()
        Me.minutosUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        CType(Me.minutosUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Etiqueta1
        '
        Me.Etiqueta1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Etiqueta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(9, 8)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(284, 19)
        Me.Etiqueta1.TabIndex = 0
        Me.Etiqueta1.Text = "Configuración de guardado automático"
        Me.Etiqueta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(209, 108)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(84, 27)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(100, 108)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(84, 27)
        Me.btnAceptar.TabIndex = 1
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Etiqueta2)
        Me.Panel1.Controls.Add(Me.chkGuardar)
        Me.Panel1.Controls.Add(Me.minutosUpDown)
        Me.Panel1.Location = New System.Drawing.Point(9, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 63)
        Me.Panel1.TabIndex = 7
        '
        'Etiqueta2
        '
        Me.Etiqueta2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta2.Location = New System.Drawing.Point(227, 20)
        Me.Etiqueta2.Name = "Etiqueta2"
        Me.Etiqueta2.Size = New System.Drawing.Size(48, 23)
        Me.Etiqueta2.TabIndex = 9
        Me.Etiqueta2.Text = "minutos"
        '
        'chkGuardar
        '
        Me.chkGuardar.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.Si
        Me.chkGuardar.Checked = System.Windows.Forms.CheckState.Checked
        Me.chkGuardar.Location = New System.Drawing.Point(8, 18)
        Me.chkGuardar.MostrarErrorProvider = False
        Me.chkGuardar.MostrarMarcaObligatorio = False
        Me.chkGuardar.Name = "chkGuardar"
        Me.chkGuardar.NombreCampo = "Guardar automático cada"
        Me.chkGuardar.Size = New System.Drawing.Size(166, 24)
        Me.chkGuardar.TabIndex = 8
        Me.chkGuardar.Titulo = "Guardar automático cada"
        '
        'minutosUpDown
        '
        Me.minutosUpDown.Location = New System.Drawing.Point(180, 18)
        Me.minutosUpDown.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.minutosUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.minutosUpDown.Name = "minutosUpDown"
        Me.minutosUpDown.Size = New System.Drawing.Size(41, 21)
        Me.minutosUpDown.TabIndex = 7
        Me.minutosUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmGuardadoAutomatico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(303, 141)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.Etiqueta1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGuardadoAutomatico"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Guardado automático"
        Me.Panel1.ResumeLayout(False)
        CType(Me.minutosUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Etiqueta2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents chkGuardar As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Friend WithEvents minutosUpDown As System.Windows.Forms.NumericUpDown
End Class
