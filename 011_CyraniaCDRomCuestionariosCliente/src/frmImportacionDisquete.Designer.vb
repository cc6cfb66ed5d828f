<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportacionDisquete
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form invalida a Dispose para limpiar la lista de componentes.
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
    'Se puede modificar mediante el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportacionDisquete))
        Me.txtFicheroDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero()
        Me.lblInfo1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.pnlSeleccionFichero = New System.Windows.Forms.Panel()
        Me.lblInfo2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlEspacio1 = New System.Windows.Forms.Panel()
        Me.Etiqueta1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.dlgFichero = New System.Windows.Forms.OpenFileDialog()
        Me.pnlBotones.SuspendLayout()
        Me.pnlArriba.SuspendLayout()
        Me.pnlSeleccionFichero.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFicheroDestino
        '
        Me.txtFicheroDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFicheroDestino.Location = New System.Drawing.Point(12, 82)
        Me.txtFicheroDestino.MostrarErrorProvider = False
        Me.txtFicheroDestino.MostrarMarcaObligatorio = False
        Me.txtFicheroDestino.Name = "txtFicheroDestino"
        Me.txtFicheroDestino.Size = New System.Drawing.Size(437, 21)
        Me.txtFicheroDestino.TabIndex = 2
        Me.txtFicheroDestino.TabStop = False
        Me.txtFicheroDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Lupa
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.Location = New System.Drawing.Point(9, 9)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(436, 34)
        Me.lblInfo1.TabIndex = 0
        Me.lblInfo1.Text = "Por favor, seleccione el fichero recibido de Central de Balances."
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 160)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(455, 43)
        Me.pnlBotones.TabIndex = 2
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(366, 7)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(275, 7)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlArriba
        '
        Me.pnlArriba.Controls.Add(Me.pnlBotones)
        Me.pnlArriba.Controls.Add(Me.pnlSeleccionFichero)
        Me.pnlArriba.Controls.Add(Me.pnlEspacio1)
        Me.pnlArriba.Controls.Add(Me.Etiqueta1)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(455, 203)
        Me.pnlArriba.TabIndex = 2
        Me.pnlArriba.TabStop = True
        '
        'pnlSeleccionFichero
        '
        Me.pnlSeleccionFichero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeleccionFichero.Controls.Add(Me.lblInfo2)
        Me.pnlSeleccionFichero.Controls.Add(Me.txtFicheroDestino)
        Me.pnlSeleccionFichero.Controls.Add(Me.lblInfo1)
        Me.pnlSeleccionFichero.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeleccionFichero.Location = New System.Drawing.Point(0, 35)
        Me.pnlSeleccionFichero.Name = "pnlSeleccionFichero"
        Me.pnlSeleccionFichero.Padding = New System.Windows.Forms.Padding(20)
        Me.pnlSeleccionFichero.Size = New System.Drawing.Size(455, 117)
        Me.pnlSeleccionFichero.TabIndex = 0
        Me.pnlSeleccionFichero.TabStop = True
        '
        'lblInfo2
        '
        Me.lblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo2.Location = New System.Drawing.Point(8, 43)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(436, 36)
        Me.lblInfo2.TabIndex = 2
        Me.lblInfo2.Text = "Si el fichero se encuentra en otra unidad y/o directorio de su instalación, puede " & _
            "seleccionar la ruta adecuada pulsando el botón ""Lupa"""
        '
        'pnlEspacio1
        '
        Me.pnlEspacio1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEspacio1.Location = New System.Drawing.Point(0, 19)
        Me.pnlEspacio1.Name = "pnlEspacio1"
        Me.pnlEspacio1.Size = New System.Drawing.Size(455, 16)
        Me.pnlEspacio1.TabIndex = 4
        '
        'Etiqueta1
        '
        Me.Etiqueta1.BackColor = System.Drawing.Color.LemonChiffon
        Me.Etiqueta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Etiqueta1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Etiqueta1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta1.Location = New System.Drawing.Point(0, 0)
        Me.Etiqueta1.Name = "Etiqueta1"
        Me.Etiqueta1.Size = New System.Drawing.Size(455, 19)
        Me.Etiqueta1.TabIndex = 1
        Me.Etiqueta1.Text = "Fichero recibido de Central de Balances"
        Me.Etiqueta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmImportacionDisquete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(475, 223)
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportacionDisquete"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Importación de Datos"
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlSeleccionFichero.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFicheroDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents lblInfo1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents Etiqueta1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlSeleccionFichero As System.Windows.Forms.Panel
    Friend WithEvents dlgFichero As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblInfo2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlEspacio1 As System.Windows.Forms.Panel
End Class
