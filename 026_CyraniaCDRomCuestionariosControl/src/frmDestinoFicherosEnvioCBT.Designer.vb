<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDestinoFicherosEnvioCBT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDestinoFicherosEnvioCBT))
        Me.txtDirectorioDestino = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
        Me.pnlArriba = New System.Windows.Forms.Panel
        Me.pnlResumenDepuracion = New System.Windows.Forms.Panel
        Me.UsrResumenDepuracion = New usrResumenDepuracion
        Me.pnlSeleccionTrimestre = New System.Windows.Forms.Panel
        Me.lblSeleccioneTrimestre = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.rbTrimestres = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
        Me.rb1 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.rb2 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.rb3 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.rb4 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.pnlDirectorioDestino = New System.Windows.Forms.Panel
        Me.lblDirectorioDestino = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlEspacio = New System.Windows.Forms.Panel
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlArriba.SuspendLayout()
        Me.pnlResumenDepuracion.SuspendLayout()
        Me.pnlSeleccionTrimestre.SuspendLayout()
        Me.pnlDirectorioDestino.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDirectorioDestino
        '
        Me.txtDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDirectorioDestino.Location = New System.Drawing.Point(0, 55)
        Me.txtDirectorioDestino.MostrarErrorProvider = False
        Me.txtDirectorioDestino.MostrarMarcaObligatorio = False
        Me.txtDirectorioDestino.MostrarTitulo = False
        Me.txtDirectorioDestino.Name = "txtDirectorioDestino"
        Me.txtDirectorioDestino.NombreCampo = "Seleccione el directorio destino de los ficheros de envío. Puede seleccionar otr" & _
            "a unidad y/o directorio pulsando el botón 'Examinar'."
        Me.txtDirectorioDestino.Padding = New System.Windows.Forms.Padding(5)
        Me.txtDirectorioDestino.Size = New System.Drawing.Size(712, 31)
        Me.txtDirectorioDestino.TabIndex = 3
        Me.txtDirectorioDestino.TabStop = False
        Me.txtDirectorioDestino.Text = "txtDirectorioDestino"
        Me.txtDirectorioDestino.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.CarpetaAsociada
        '
        'pnlArriba
        '
        Me.pnlArriba.BackColor = System.Drawing.Color.White
        Me.pnlArriba.Controls.Add(Me.pnlResumenDepuracion)
        Me.pnlArriba.Controls.Add(Me.pnlSeleccionTrimestre)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(714, 160)
        Me.pnlArriba.TabIndex = 4
        '
        'pnlResumenDepuracion
        '
        Me.pnlResumenDepuracion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlResumenDepuracion.Controls.Add(Me.UsrResumenDepuracion)
        Me.pnlResumenDepuracion.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlResumenDepuracion.Location = New System.Drawing.Point(206, 0)
        Me.pnlResumenDepuracion.Name = "pnlResumenDepuracion"
        Me.pnlResumenDepuracion.Size = New System.Drawing.Size(508, 160)
        Me.pnlResumenDepuracion.TabIndex = 8
        '
        'UsrResumenDepuracion
        '
        Me.UsrResumenDepuracion.BackColor = System.Drawing.Color.White
        Me.UsrResumenDepuracion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrResumenDepuracion.Location = New System.Drawing.Point(0, 0)
        Me.UsrResumenDepuracion.Name = "UsrResumenDepuracion"
        Me.UsrResumenDepuracion.Padding = New System.Windows.Forms.Padding(10)
        Me.UsrResumenDepuracion.Size = New System.Drawing.Size(506, 158)
        Me.UsrResumenDepuracion.TabIndex = 7
        '
        'pnlSeleccionTrimestre
        '
        Me.pnlSeleccionTrimestre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSeleccionTrimestre.Controls.Add(Me.lblSeleccioneTrimestre)
        Me.pnlSeleccionTrimestre.Controls.Add(Me.rbTrimestres)
        Me.pnlSeleccionTrimestre.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSeleccionTrimestre.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeleccionTrimestre.Name = "pnlSeleccionTrimestre"
        Me.pnlSeleccionTrimestre.Size = New System.Drawing.Size(200, 160)
        Me.pnlSeleccionTrimestre.TabIndex = 8
        '
        'lblSeleccioneTrimestre
        '
        Me.lblSeleccioneTrimestre.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeleccioneTrimestre.Location = New System.Drawing.Point(15, 104)
        Me.lblSeleccioneTrimestre.Name = "lblSeleccioneTrimestre"
        Me.lblSeleccioneTrimestre.Size = New System.Drawing.Size(180, 52)
        Me.lblSeleccioneTrimestre.TabIndex = 3
        Me.lblSeleccioneTrimestre.Text = "Seleccione el trimestre del que quiere generar el fichero cifrado, si desea generar" & _
            "lo de uno distinto al actual"
        '
        'rbTrimestres
        '
        Me.rbTrimestres.Items.Add(Me.rb1)
        Me.rbTrimestres.Items.Add(Me.rb2)
        Me.rbTrimestres.Items.Add(Me.rb3)
        Me.rbTrimestres.Items.Add(Me.rb4)
        Me.rbTrimestres.Location = New System.Drawing.Point(44, 16)
        Me.rbTrimestres.Name = "rbTrimestres"
        Me.rbTrimestres.Size = New System.Drawing.Size(113, 85)
        Me.rbTrimestres.TabIndex = 2
        '
        'rb1
        '
        Me.rb1.Text = "Primero"
        Me.rb1.Valor = "0"
        '
        'rb2
        '
        Me.rb2.Text = "Segundo"
        Me.rb2.Valor = "1"
        '
        'rb3
        '
        Me.rb3.Text = "Tercero"
        Me.rb3.Valor = "2"
        '
        'rb4
        '
        Me.rb4.Text = "Cuarto"
        Me.rb4.Valor = "3"
        '
        'pnlDirectorioDestino
        '
        Me.pnlDirectorioDestino.BackColor = System.Drawing.Color.White
        Me.pnlDirectorioDestino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDirectorioDestino.Controls.Add(Me.txtDirectorioDestino)
        Me.pnlDirectorioDestino.Controls.Add(Me.lblDirectorioDestino)
        Me.pnlDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDirectorioDestino.Location = New System.Drawing.Point(10, 187)
        Me.pnlDirectorioDestino.Name = "pnlDirectorioDestino"
        Me.pnlDirectorioDestino.Size = New System.Drawing.Size(714, 100)
        Me.pnlDirectorioDestino.TabIndex = 6
        '
        'lblDirectorioDestino
        '
        Me.lblDirectorioDestino.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDirectorioDestino.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectorioDestino.Location = New System.Drawing.Point(0, 0)
        Me.lblDirectorioDestino.Name = "lblDirectorioDestino"
        Me.lblDirectorioDestino.Padding = New System.Windows.Forms.Padding(5)
        Me.lblDirectorioDestino.Size = New System.Drawing.Size(712, 55)
        Me.lblDirectorioDestino.TabIndex = 4
        Me.lblDirectorioDestino.Text = "Seleccione el directorio destino de los ficheros de envío. Puede seleccionar otra " & _
            "unidad y/o directorio pulsando el botón 'Examinar'."
        '
        'pnlBotones
        '
        Me.pnlBotones.BackColor = System.Drawing.Color.White
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnSiguiente)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBotones.Location = New System.Drawing.Point(10, 287)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(714, 51)
        Me.pnlBotones.TabIndex = 5
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(528, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.btnCancelar.Size = New System.Drawing.Size(77, 35)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnSiguiente
        '
        Me.btnSiguiente.AutoSize = True
        Me.btnSiguiente.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSiguiente.Imagen = CType(resources.GetObject("btnSiguiente.Imagen"), System.Drawing.Image)
        Me.btnSiguiente.Location = New System.Drawing.Point(605, 0)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Padding = New System.Windows.Forms.Padding(20, 10, 10, 0)
        Me.btnSiguiente.Size = New System.Drawing.Size(109, 35)
        Me.btnSiguiente.TabIndex = 4
        Me.btnSiguiente.Text = "Siguiente"
        '
        'pnlEspacio
        '
        Me.pnlEspacio.BackColor = System.Drawing.Color.White
        Me.pnlEspacio.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEspacio.Location = New System.Drawing.Point(10, 170)
        Me.pnlEspacio.Name = "pnlEspacio"
        Me.pnlEspacio.Size = New System.Drawing.Size(714, 17)
        Me.pnlEspacio.TabIndex = 9
        '
        'frmDestinoFicherosEnvioCBT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(734, 333)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlDirectorioDestino)
        Me.Controls.Add(Me.pnlEspacio)
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDestinoFicherosEnvioCBT"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Obtención de los ficheros de envío"
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlResumenDepuracion.ResumeLayout(False)
        Me.pnlSeleccionTrimestre.ResumeLayout(False)
        Me.pnlDirectorioDestino.ResumeLayout(False)
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDirectorioDestino As Galvelor.GARRATRA.Controles.TextBoxes.TextoFichero
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents pnlDirectorioDestino As System.Windows.Forms.Panel
    Friend WithEvents lblDirectorioDestino As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents pnlResumenDepuracion As System.Windows.Forms.Panel
    Friend WithEvents UsrResumenDepuracion As Cyrania.CDRom.Cuestionarios.Controles.usrResumenDepuracion
    Friend WithEvents pnlSeleccionTrimestre As System.Windows.Forms.Panel
    Friend WithEvents pnlEspacio As System.Windows.Forms.Panel
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents rbTrimestres As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents rb1 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rb2 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rb3 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents rb4 As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents lblSeleccioneTrimestre As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
