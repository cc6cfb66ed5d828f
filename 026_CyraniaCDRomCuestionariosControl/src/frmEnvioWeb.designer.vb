<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioWeb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioWeb))
        Me.btnFinalizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAnterior = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlEspacio = New System.Windows.Forms.Panel()
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.pnlManual = New System.Windows.Forms.Panel()
        Me.linkConsultaManualITW = New System.Windows.Forms.LinkLabel()
        Me.lblConsultaManualITW = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.btnAbrirWeb = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.txtFicheroWeb = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.lblDescripcionTipoEnvio = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlBotones.SuspendLayout()
        Me.pnlArriba.SuspendLayout()
        Me.pnlManual.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFinalizar
        '
        Me.btnFinalizar.AutoSize = True
        Me.btnFinalizar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFinalizar.Imagen = CType(resources.GetObject("btnFinalizar.Imagen"), System.Drawing.Image)
        Me.btnFinalizar.Location = New System.Drawing.Point(610, 0)
        Me.btnFinalizar.Name = "btnFinalizar"
        Me.btnFinalizar.Padding = New System.Windows.Forms.Padding(20, 10, 10, 0)
        Me.btnFinalizar.Size = New System.Drawing.Size(104, 35)
        Me.btnFinalizar.TabIndex = 1
        Me.btnFinalizar.Text = "Finalizar"
        Me.btnFinalizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.AceptarConDesplegable
        '
        'pnlBotones
        '
        Me.pnlBotones.BackColor = System.Drawing.Color.White
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAnterior)
        Me.pnlBotones.Controls.Add(Me.btnFinalizar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBotones.Location = New System.Drawing.Point(10, 287)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(714, 45)
        Me.pnlBotones.TabIndex = 5
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(439, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.btnCancelar.Size = New System.Drawing.Size(77, 35)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAnterior
        '
        Me.btnAnterior.AutoSize = True
        Me.btnAnterior.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAnterior.Imagen = CType(resources.GetObject("btnAnterior.Imagen"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(516, 0)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Padding = New System.Windows.Forms.Padding(20, 10, 0, 0)
        Me.btnAnterior.Size = New System.Drawing.Size(94, 35)
        Me.btnAnterior.TabIndex = 3
        Me.btnAnterior.Text = "Anterior"
        '
        'pnlEspacio
        '
        Me.pnlEspacio.BackColor = System.Drawing.Color.White
        Me.pnlEspacio.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEspacio.Location = New System.Drawing.Point(10, 277)
        Me.pnlEspacio.Name = "pnlEspacio"
        Me.pnlEspacio.Size = New System.Drawing.Size(714, 10)
        Me.pnlEspacio.TabIndex = 9
        '
        'pnlArriba
        '
        Me.pnlArriba.BackColor = System.Drawing.Color.White
        Me.pnlArriba.Controls.Add(Me.pnlManual)
        Me.pnlArriba.Controls.Add(Me.btnAbrirWeb)
        Me.pnlArriba.Controls.Add(Me.txtFicheroWeb)
        Me.pnlArriba.Controls.Add(Me.lblDescripcionTipoEnvio)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(714, 267)
        Me.pnlArriba.TabIndex = 4
        '
        'pnlManual
        '
        Me.pnlManual.Controls.Add(Me.linkConsultaManualITW)
        Me.pnlManual.Controls.Add(Me.lblConsultaManualITW)
        Me.pnlManual.Location = New System.Drawing.Point(25, 225)
        Me.pnlManual.Name = "pnlManual"
        Me.pnlManual.Size = New System.Drawing.Size(668, 36)
        Me.pnlManual.TabIndex = 18
        '
        'linkConsultaManualITW
        '
        Me.linkConsultaManualITW.AutoSize = True
        Me.linkConsultaManualITW.Dock = System.Windows.Forms.DockStyle.Left
        Me.linkConsultaManualITW.Location = New System.Drawing.Point(438, 0)
        Me.linkConsultaManualITW.Name = "linkConsultaManualITW"
        Me.linkConsultaManualITW.Size = New System.Drawing.Size(29, 13)
        Me.linkConsultaManualITW.TabIndex = 18
        Me.linkConsultaManualITW.TabStop = True
        Me.linkConsultaManualITW.Text = "aquí"
        '
        'lblConsultaManualITW
        '
        Me.lblConsultaManualITW.AutoSize = True
        Me.lblConsultaManualITW.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblConsultaManualITW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultaManualITW.Location = New System.Drawing.Point(0, 0)
        Me.lblConsultaManualITW.Name = "lblConsultaManualITW"
        Me.lblConsultaManualITW.Size = New System.Drawing.Size(438, 13)
        Me.lblConsultaManualITW.TabIndex = 17
        Me.lblConsultaManualITW.Text = "Puede consultar el manual de uso para el envío de ficheros mediante la web ITW pu" & _
    "lsando"
        '
        'btnAbrirWeb
        '
        Me.btnAbrirWeb.AnchoBorde = 4
        Me.btnAbrirWeb.AutoSize = True
        Me.btnAbrirWeb.ColorBorde = System.Drawing.Color.Blue
        Me.btnAbrirWeb.Imagen = CType(resources.GetObject("btnAbrirWeb.Imagen"), System.Drawing.Image)
        Me.btnAbrirWeb.Location = New System.Drawing.Point(251, 168)
        Me.btnAbrirWeb.Name = "btnAbrirWeb"
        Me.btnAbrirWeb.Size = New System.Drawing.Size(89, 31)
        Me.btnAbrirWeb.TabIndex = 16
        Me.btnAbrirWeb.Text = "Abrir Web"
        '
        'txtFicheroWeb
        '
        Me.txtFicheroWeb.FuenteTextoControl = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFicheroWeb.Location = New System.Drawing.Point(13, 141)
        Me.txtFicheroWeb.MostrarErrorProvider = False
        Me.txtFicheroWeb.MostrarMarcaObligatorio = False
        Me.txtFicheroWeb.Name = "txtFicheroWeb"
        Me.txtFicheroWeb.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.txtFicheroWeb.ReadOnly = True
        Me.txtFicheroWeb.Size = New System.Drawing.Size(680, 21)
        Me.txtFicheroWeb.TabIndex = 8
        Me.txtFicheroWeb.TabStop = False
        Me.txtFicheroWeb.Text = "C:\Organismo Receptor\999999A_A_2014_00000000000000.ZIP"
        '
        'lblDescripcionTipoEnvio
        '
        Me.lblDescripcionTipoEnvio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcionTipoEnvio.Location = New System.Drawing.Point(22, 3)
        Me.lblDescripcionTipoEnvio.Name = "lblDescripcionTipoEnvio"
        Me.lblDescripcionTipoEnvio.Size = New System.Drawing.Size(671, 135)
        Me.lblDescripcionTipoEnvio.TabIndex = 7
        Me.lblDescripcionTipoEnvio.Text = resources.GetString("lblDescripcionTipoEnvio.Text")
        '
        'frmEnvioWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(734, 333)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlEspacio)
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnvioWeb"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Envío de ficheros por canal web"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlArriba.PerformLayout()
        Me.pnlManual.ResumeLayout(False)
        Me.pnlManual.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFinalizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlEspacio As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAnterior As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents lblDescripcionTipoEnvio As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtFicheroWeb As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents btnAbrirWeb As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlManual As System.Windows.Forms.Panel
    Friend WithEvents linkConsultaManualITW As System.Windows.Forms.LinkLabel
    Friend WithEvents lblConsultaManualITW As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
End Class
