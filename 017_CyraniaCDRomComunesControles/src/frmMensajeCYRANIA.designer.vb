<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMensajeCYRANIA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMensajeCYRANIA))
        Me.btnSi = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnNo = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.lblMensaje = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.SuspendLayout()
        '
        'btnSi
        '
        Me.btnSi.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSi.Location = New System.Drawing.Point(117, 114)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnSi.Size = New System.Drawing.Size(87, 25)
        Me.btnSi.TabIndex = 0
        Me.btnSi.Text = "Sí"
        Me.btnSi.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnNo
        '
        Me.btnNo.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNo.CausesValidation = False
        Me.btnNo.Location = New System.Drawing.Point(251, 114)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnNo.Size = New System.Drawing.Size(87, 25)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "No"
        Me.btnNo.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'lblMensaje
        '
        Me.lblMensaje.BackColor = System.Drawing.Color.Transparent
        Me.lblMensaje.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensaje.Location = New System.Drawing.Point(37, 9)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(387, 76)
        Me.lblMensaje.TabIndex = 2
        Me.lblMensaje.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAceptar
        '
        Me.btnAceptar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAceptar.Location = New System.Drawing.Point(178, 114)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.RelacionTextoImagen = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnAceptar.Size = New System.Drawing.Size(87, 25)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'frmMensajeCYRANIA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackgroundImage = My.Resources.Resources.MsgBoxCYRANIA
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(450, 151)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnSi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMensajeCYRANIA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSi As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnNo As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lblMensaje As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton

End Class
