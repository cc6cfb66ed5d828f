<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFechaCierre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFechaCierre))
        Me.pnlArriba = New System.Windows.Forms.Panel
        Me.pnlFecha = New System.Windows.Forms.Panel
        Me.pnlFechaCierre2 = New System.Windows.Forms.Panel
        Me.txtFecha = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
        Me.lblFechaCierre2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lblDescripcion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.pnlEspacio = New System.Windows.Forms.Panel
        Me.lblFechaCierre = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlArriba.SuspendLayout()
        Me.pnlFecha.SuspendLayout()
        Me.pnlFechaCierre2.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlArriba
        '
        Me.pnlArriba.Controls.Add(Me.pnlFecha)
        Me.pnlArriba.Controls.Add(Me.pnlEspacio)
        Me.pnlArriba.Controls.Add(Me.lblFechaCierre)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(489, 131)
        Me.pnlArriba.TabIndex = 0
        '
        'pnlFecha
        '
        Me.pnlFecha.BackColor = System.Drawing.Color.White
        Me.pnlFecha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFecha.Controls.Add(Me.pnlFechaCierre2)
        Me.pnlFecha.Controls.Add(Me.lblDescripcion)
        Me.pnlFecha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFecha.Location = New System.Drawing.Point(0, 39)
        Me.pnlFecha.Name = "pnlFecha"
        Me.pnlFecha.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFecha.Size = New System.Drawing.Size(489, 92)
        Me.pnlFecha.TabIndex = 2
        '
        'pnlFechaCierre2
        '
        Me.pnlFechaCierre2.Controls.Add(Me.txtFecha)
        Me.pnlFechaCierre2.Controls.Add(Me.lblFechaCierre2)
        Me.pnlFechaCierre2.Location = New System.Drawing.Point(10, 51)
        Me.pnlFechaCierre2.Name = "pnlFechaCierre2"
        Me.pnlFechaCierre2.Size = New System.Drawing.Size(467, 38)
        Me.pnlFechaCierre2.TabIndex = 3
        '
        'txtFecha
        '
        Me.txtFecha.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtFecha.FormatoAño = Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha.EnumFormatoAño.Anyo
        Me.txtFecha.Location = New System.Drawing.Point(201, 0)
        Me.txtFecha.MostrarErrorProvider = False
        Me.txtFecha.MostrarMarcaObligatorio = False
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.Size = New System.Drawing.Size(263, 21)
        Me.txtFecha.TabIndex = 2
        '
        'lblFechaCierre2
        '
        Me.lblFechaCierre2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblFechaCierre2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaCierre2.Location = New System.Drawing.Point(0, 0)
        Me.lblFechaCierre2.Name = "lblFechaCierre2"
        Me.lblFechaCierre2.Size = New System.Drawing.Size(201, 38)
        Me.lblFechaCierre2.TabIndex = 1
        Me.lblFechaCierre2.Text = "Fecha de cierre (dd/mm/aaaa):"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescripcion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 10)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.lblDescripcion.Size = New System.Drawing.Size(467, 38)
        Me.lblDescripcion.TabIndex = 0
        Me.lblDescripcion.Text = "La fecha de cierre  de cada trimestre se calculará en base a la fecha de cierre a" & _
            "nual consignada en este apartado."
        '
        'pnlEspacio
        '
        Me.pnlEspacio.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEspacio.Location = New System.Drawing.Point(0, 26)
        Me.pnlEspacio.Name = "pnlEspacio"
        Me.pnlEspacio.Size = New System.Drawing.Size(489, 13)
        Me.pnlEspacio.TabIndex = 3
        '
        'lblFechaCierre
        '
        Me.lblFechaCierre.BackColor = System.Drawing.SystemColors.Info
        Me.lblFechaCierre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFechaCierre.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFechaCierre.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaCierre.Location = New System.Drawing.Point(0, 0)
        Me.lblFechaCierre.Name = "lblFechaCierre"
        Me.lblFechaCierre.Size = New System.Drawing.Size(489, 26)
        Me.lblFechaCierre.TabIndex = 1
        Me.lblFechaCierre.Text = "Fecha de cierre"
        Me.lblFechaCierre.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(10, 141)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.pnlBotones.Size = New System.Drawing.Size(489, 45)
        Me.pnlBotones.TabIndex = 1
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAceptar.Location = New System.Drawing.Point(329, 10)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(83, 25)
        Me.btnAceptar.TabIndex = 2
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.btnSave
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(412, 10)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.btnCancel
        '
        'frmFechaCierre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(509, 196)
        Me.Controls.Add(Me.pnlArriba)
        Me.Controls.Add(Me.pnlBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFechaCierre"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fecha de cierre"
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlFecha.ResumeLayout(False)
        Me.pnlFechaCierre2.ResumeLayout(False)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlFecha As System.Windows.Forms.Panel
    Friend WithEvents lblFechaCierre As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblDescripcion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFechaCierre2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtFecha As Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
    Friend WithEvents pnlEspacio As System.Windows.Forms.Panel
    Friend WithEvents pnlFechaCierre2 As System.Windows.Forms.Panel
End Class
