<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActualizacion
    Inherits System.Windows.Forms.Form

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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDireccion = New System.Windows.Forms.Label
        Me.tbDireccion = New System.Windows.Forms.TextBox
        Me.lblPuerto = New System.Windows.Forms.Label
        Me.tbContraseña = New System.Windows.Forms.TextBox
        Me.lblContraseña = New System.Windows.Forms.Label
        Me.tbUsuario = New System.Windows.Forms.TextBox
        Me.lblUsuario = New System.Windows.Forms.Label
        Me.cbProxy = New System.Windows.Forms.CheckBox
        Me.btnConsultar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.tbPuerto = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbVerificarAutomaticamente = New System.Windows.Forms.CheckBox
        Me.nudDias = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        CType(Me.nudDias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDireccion
        '
        Me.lblDireccion.AutoSize = True
        Me.lblDireccion.Location = New System.Drawing.Point(32, 122)
        Me.lblDireccion.Name = "lblDireccion"
        Me.lblDireccion.Size = New System.Drawing.Size(52, 13)
        Me.lblDireccion.TabIndex = 7
        Me.lblDireccion.Text = "Dirección"
        '
        'tbDireccion
        '
        Me.tbDireccion.Location = New System.Drawing.Point(90, 119)
        Me.tbDireccion.Name = "tbDireccion"
        Me.tbDireccion.Size = New System.Drawing.Size(100, 20)
        Me.tbDireccion.TabIndex = 8
        '
        'lblPuerto
        '
        Me.lblPuerto.AutoSize = True
        Me.lblPuerto.Location = New System.Drawing.Point(206, 122)
        Me.lblPuerto.Name = "lblPuerto"
        Me.lblPuerto.Size = New System.Drawing.Size(38, 13)
        Me.lblPuerto.TabIndex = 9
        Me.lblPuerto.Text = "Puerto"
        '
        'tbContraseña
        '
        Me.tbContraseña.Location = New System.Drawing.Point(273, 145)
        Me.tbContraseña.Name = "tbContraseña"
        Me.tbContraseña.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbContraseña.Size = New System.Drawing.Size(100, 20)
        Me.tbContraseña.TabIndex = 14
        '
        'lblContraseña
        '
        Me.lblContraseña.AutoSize = True
        Me.lblContraseña.Location = New System.Drawing.Point(206, 148)
        Me.lblContraseña.Name = "lblContraseña"
        Me.lblContraseña.Size = New System.Drawing.Size(61, 13)
        Me.lblContraseña.TabIndex = 13
        Me.lblContraseña.Text = "Contraseña"
        '
        'tbUsuario
        '
        Me.tbUsuario.Location = New System.Drawing.Point(90, 145)
        Me.tbUsuario.Name = "tbUsuario"
        Me.tbUsuario.Size = New System.Drawing.Size(100, 20)
        Me.tbUsuario.TabIndex = 12
        '
        'lblUsuario
        '
        Me.lblUsuario.AutoSize = True
        Me.lblUsuario.Location = New System.Drawing.Point(32, 148)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(43, 13)
        Me.lblUsuario.TabIndex = 11
        Me.lblUsuario.Text = "Usuario"
        '
        'cbProxy
        '
        Me.cbProxy.AutoSize = True
        Me.cbProxy.Location = New System.Drawing.Point(35, 89)
        Me.cbProxy.Name = "cbProxy"
        Me.cbProxy.Size = New System.Drawing.Size(277, 17)
        Me.cbProxy.TabIndex = 16
        Me.cbProxy.Text = "Especificar un servidor proxy para acceder a internet."
        Me.cbProxy.UseVisualStyleBackColor = True
        '
        'btnConsultar
        '
        Me.btnConsultar.AutoSize = True
        Me.btnConsultar.Location = New System.Drawing.Point(15, 218)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnConsultar.Size = New System.Drawing.Size(113, 25)
        Me.btnConsultar.TabIndex = 17
        Me.btnConsultar.Text = "Verificar ahora"
        Me.btnConsultar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Consultar
        '
        'tbPuerto
        '
        Me.tbPuerto.Location = New System.Drawing.Point(273, 119)
        Me.tbPuerto.MaxLength = 8
        Me.tbPuerto.Name = "tbPuerto"
        Me.tbPuerto.Size = New System.Drawing.Size(100, 20)
        Me.tbPuerto.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 187)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Puede verificar si dispone de la última versión del D2 pulsando el botón ""Verific" & _
            "ar ahora""."
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(373, 218)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnCancelar.Size = New System.Drawing.Size(85, 25)
        Me.btnCancelar.TabIndex = 20
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Configuración de las actualizaciones del D2."
        '
        'cbVerificarAutomaticamente
        '
        Me.cbVerificarAutomaticamente.AutoSize = True
        Me.cbVerificarAutomaticamente.Location = New System.Drawing.Point(35, 34)
        Me.cbVerificarAutomaticamente.Name = "cbVerificarAutomaticamente"
        Me.cbVerificarAutomaticamente.Size = New System.Drawing.Size(348, 17)
        Me.cbVerificarAutomaticamente.TabIndex = 22
        Me.cbVerificarAutomaticamente.Text = "Verificar si existen nuevas versiones del aplicativo automáticamente."
        Me.cbVerificarAutomaticamente.UseVisualStyleBackColor = True
        '
        'nudDias
        '
        Me.nudDias.Location = New System.Drawing.Point(252, 61)
        Me.nudDias.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudDias.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDias.Name = "nudDias"
        Me.nudDias.Size = New System.Drawing.Size(43, 20)
        Me.nudDias.TabIndex = 23
        Me.nudDias.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(156, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Realizar la consulta cada (días)"
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(286, 218)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 25
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'frmActualizacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(459, 255)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudDias)
        Me.Controls.Add(Me.cbVerificarAutomaticamente)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbPuerto)
        Me.Controls.Add(Me.btnConsultar)
        Me.Controls.Add(Me.cbProxy)
        Me.Controls.Add(Me.tbContraseña)
        Me.Controls.Add(Me.lblContraseña)
        Me.Controls.Add(Me.tbUsuario)
        Me.Controls.Add(Me.lblUsuario)
        Me.Controls.Add(Me.lblPuerto)
        Me.Controls.Add(Me.tbDireccion)
        Me.Controls.Add(Me.lblDireccion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmActualizacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verificar actualizaciones D2"
        CType(Me.nudDias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDireccion As System.Windows.Forms.Label
    Friend WithEvents tbDireccion As System.Windows.Forms.TextBox
    Friend WithEvents lblPuerto As System.Windows.Forms.Label
    Friend WithEvents tbContraseña As System.Windows.Forms.TextBox
    Friend WithEvents lblContraseña As System.Windows.Forms.Label
    Friend WithEvents tbUsuario As System.Windows.Forms.TextBox
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents cbProxy As System.Windows.Forms.CheckBox
    Friend WithEvents btnConsultar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents tbPuerto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbVerificarAutomaticamente As System.Windows.Forms.CheckBox
    Friend WithEvents nudDias As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
