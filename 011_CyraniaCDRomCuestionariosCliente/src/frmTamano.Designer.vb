<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTamano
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTamano))
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.chkTotalActivoSi = New System.Windows.Forms.CheckBox()
        Me.chkCifraNetaNegociosSi = New System.Windows.Forms.CheckBox()
        Me.chkEmpleadosNo = New System.Windows.Forms.CheckBox()
        Me.chkTotalActivoNo = New System.Windows.Forms.CheckBox()
        Me.chkCifraNetaNegociosNo = New System.Windows.Forms.CheckBox()
        Me.chkEmpleadosSi = New System.Windows.Forms.CheckBox()
        Me.lblProteccionDatos = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(119, 414)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 6
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(230, 414)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 7
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'chkTotalActivoSi
        '
        Me.chkTotalActivoSi.AutoSize = True
        Me.chkTotalActivoSi.BackColor = System.Drawing.Color.Transparent
        Me.chkTotalActivoSi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTotalActivoSi.Location = New System.Drawing.Point(297, 329)
        Me.chkTotalActivoSi.Name = "chkTotalActivoSi"
        Me.chkTotalActivoSi.Size = New System.Drawing.Size(39, 17)
        Me.chkTotalActivoSi.TabIndex = 19
        Me.chkTotalActivoSi.Text = "Sí"
        Me.chkTotalActivoSi.UseVisualStyleBackColor = False
        '
        'chkCifraNetaNegociosSi
        '
        Me.chkCifraNetaNegociosSi.AutoSize = True
        Me.chkCifraNetaNegociosSi.BackColor = System.Drawing.Color.Transparent
        Me.chkCifraNetaNegociosSi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCifraNetaNegociosSi.Location = New System.Drawing.Point(297, 369)
        Me.chkCifraNetaNegociosSi.Name = "chkCifraNetaNegociosSi"
        Me.chkCifraNetaNegociosSi.Size = New System.Drawing.Size(39, 17)
        Me.chkCifraNetaNegociosSi.TabIndex = 20
        Me.chkCifraNetaNegociosSi.Text = "Sí"
        Me.chkCifraNetaNegociosSi.UseVisualStyleBackColor = False
        '
        'chkEmpleadosNo
        '
        Me.chkEmpleadosNo.AutoSize = True
        Me.chkEmpleadosNo.BackColor = System.Drawing.Color.Transparent
        Me.chkEmpleadosNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpleadosNo.Location = New System.Drawing.Point(335, 292)
        Me.chkEmpleadosNo.Name = "chkEmpleadosNo"
        Me.chkEmpleadosNo.Size = New System.Drawing.Size(42, 17)
        Me.chkEmpleadosNo.TabIndex = 21
        Me.chkEmpleadosNo.Text = "No"
        Me.chkEmpleadosNo.UseVisualStyleBackColor = False
        '
        'chkTotalActivoNo
        '
        Me.chkTotalActivoNo.AutoSize = True
        Me.chkTotalActivoNo.BackColor = System.Drawing.Color.Transparent
        Me.chkTotalActivoNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTotalActivoNo.Location = New System.Drawing.Point(335, 330)
        Me.chkTotalActivoNo.Name = "chkTotalActivoNo"
        Me.chkTotalActivoNo.Size = New System.Drawing.Size(42, 17)
        Me.chkTotalActivoNo.TabIndex = 22
        Me.chkTotalActivoNo.Text = "No"
        Me.chkTotalActivoNo.UseVisualStyleBackColor = False
        '
        'chkCifraNetaNegociosNo
        '
        Me.chkCifraNetaNegociosNo.AutoSize = True
        Me.chkCifraNetaNegociosNo.BackColor = System.Drawing.Color.Transparent
        Me.chkCifraNetaNegociosNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCifraNetaNegociosNo.Location = New System.Drawing.Point(335, 369)
        Me.chkCifraNetaNegociosNo.Name = "chkCifraNetaNegociosNo"
        Me.chkCifraNetaNegociosNo.Size = New System.Drawing.Size(42, 17)
        Me.chkCifraNetaNegociosNo.TabIndex = 23
        Me.chkCifraNetaNegociosNo.Text = "No"
        Me.chkCifraNetaNegociosNo.UseVisualStyleBackColor = False
        '
        'chkEmpleadosSi
        '
        Me.chkEmpleadosSi.AutoSize = True
        Me.chkEmpleadosSi.BackColor = System.Drawing.Color.Transparent
        Me.chkEmpleadosSi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpleadosSi.Location = New System.Drawing.Point(297, 292)
        Me.chkEmpleadosSi.Name = "chkEmpleadosSi"
        Me.chkEmpleadosSi.Size = New System.Drawing.Size(39, 17)
        Me.chkEmpleadosSi.TabIndex = 18
        Me.chkEmpleadosSi.Text = "Sí"
        Me.chkEmpleadosSi.UseVisualStyleBackColor = False
        '
        'lblProteccionDatos
        '
        Me.lblProteccionDatos.AutoSize = True
        Me.lblProteccionDatos.BackColor = System.Drawing.Color.Transparent
        Me.lblProteccionDatos.Location = New System.Drawing.Point(245, 455)
        Me.lblProteccionDatos.Name = "lblProteccionDatos"
        Me.lblProteccionDatos.Size = New System.Drawing.Size(145, 13)
        Me.lblProteccionDatos.TabIndex = 24
        Me.lblProteccionDatos.TabStop = True
        Me.lblProteccionDatos.Text = "Cláusula protección de datos"
        '
        'frmTamano
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = My.Resources.Resources.CBA_tamano
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(400, 537)
        Me.Controls.Add(Me.lblProteccionDatos)
        Me.Controls.Add(Me.chkCifraNetaNegociosNo)
        Me.Controls.Add(Me.chkTotalActivoNo)
        Me.Controls.Add(Me.chkEmpleadosNo)
        Me.Controls.Add(Me.chkCifraNetaNegociosSi)
        Me.Controls.Add(Me.chkTotalActivoSi)
        Me.Controls.Add(Me.chkEmpleadosSi)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTamano"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents chkTotalActivoSi As System.Windows.Forms.CheckBox
    Friend WithEvents chkCifraNetaNegociosSi As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpleadosNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotalActivoNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkCifraNetaNegociosNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpleadosSi As System.Windows.Forms.CheckBox
    Friend WithEvents lblProteccionDatos As System.Windows.Forms.LinkLabel

End Class
