<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccionDirectorioTrabajo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccionDirectorioTrabajo))
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnBuscarDirectorio = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.txtDirectorioBaseTrabajo = New Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox()
        Me.lblInfo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlArriba.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlArriba
        '
        Me.pnlArriba.Controls.Add(Me.Etiqueta1)
        Me.pnlArriba.Controls.Add(Me.Panel1)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlArriba.Location = New System.Drawing.Point(0, 0)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(553, 241)
        Me.pnlArriba.TabIndex = 0
        '
        'Etiqueta1
        '
        Me.Etiqueta1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Etiqueta1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Etiqueta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(3, 7)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(547, 19)
        Me.Etiqueta1.TabIndex = 1
        Me.Etiqueta1.Text = "Selección del directorio de trabajo"
        Me.Etiqueta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnBuscarDirectorio)
        Me.Panel1.Controls.Add(Me.txtDirectorioBaseTrabajo)
        Me.Panel1.Controls.Add(Me.lblInfo)
        Me.Panel1.Location = New System.Drawing.Point(3, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(20)
        Me.Panel1.Size = New System.Drawing.Size(547, 164)
        Me.Panel1.TabIndex = 0
        '
        'btnBuscarDirectorio
        '
        Me.btnBuscarDirectorio.Location = New System.Drawing.Point(510, 101)
        Me.btnBuscarDirectorio.MostrarTexto = False
        Me.btnBuscarDirectorio.Name = "btnBuscarDirectorio"
        Me.btnBuscarDirectorio.Padding = New System.Windows.Forms.Padding(0, 22, 8, 8)
        Me.btnBuscarDirectorio.Size = New System.Drawing.Size(31, 52)
        Me.btnBuscarDirectorio.TabIndex = 4
        Me.btnBuscarDirectorio.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.BuscarFichero
        Me.btnBuscarDirectorio.ToolTipTexto = "Seleccionar directorio de trabajo"
        '
        'txtDirectorioBaseTrabajo
        '
        Me.txtDirectorioBaseTrabajo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirectorioBaseTrabajo.Location = New System.Drawing.Point(-1, 101)
        Me.txtDirectorioBaseTrabajo.MostrarErrorProvider = False
        Me.txtDirectorioBaseTrabajo.Name = "txtDirectorioBaseTrabajo"
        Me.txtDirectorioBaseTrabajo.NombreCampo = "Se le propone el siguiente directorio de trabajo"
        Me.txtDirectorioBaseTrabajo.Padding = New System.Windows.Forms.Padding(8, 8, 8, 0)
        Me.txtDirectorioBaseTrabajo.Size = New System.Drawing.Size(514, 43)
        Me.txtDirectorioBaseTrabajo.TabIndex = 3
        Me.txtDirectorioBaseTrabajo.Titulo = "Se le propone el siguiente directorio de trabajo:"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(9, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(528, 106)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 197)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(553, 44)
        Me.pnlBotones.TabIndex = 1
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(464, 12)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(371, 12)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'frmSeleccionDirectorioTrabajo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(553, 241)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeleccionDirectorioTrabajo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlArriba.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnBuscarDirectorio As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents txtDirectorioBaseTrabajo As Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox
End Class
