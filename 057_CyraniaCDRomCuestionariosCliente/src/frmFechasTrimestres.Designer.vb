<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFechasTrimestres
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFechasTrimestres))
        Me.btnActualizar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFechaCierre4 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha()
        Me.lblFechaEntrega4 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblFechaEntrega3 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblFechaEntrega2 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.txtFechaCierre2 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha()
        Me.lblFechaEntrega1 = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.txtFechaCierre1 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha()
        Me.txtFechaCierre3 = New Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnActualizar
        '
        Me.btnActualizar.Location = New System.Drawing.Point(45, 441)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(96, 25)
        Me.btnActualizar.TabIndex = 4
        Me.btnActualizar.Text = "Actualizar"
        Me.btnActualizar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Actualizar
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(178, 441)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(87, 25)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(281, 441)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(87, 25)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.66667!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtFechaCierre4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFechaEntrega4, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFechaEntrega3, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFechaEntrega2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFechaCierre2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFechaEntrega1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFechaCierre1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFechaCierre3, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(128, 312)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(240, 110)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'txtFechaCierre4
        '
        Me.txtFechaCierre4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFechaCierre4.FormatoAño = Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha.EnumFormatoAño.Cuatro
        Me.txtFechaCierre4.Location = New System.Drawing.Point(3, 84)
        Me.txtFechaCierre4.MostrarErrorProvider = False
        Me.txtFechaCierre4.MostrarMarcaObligatorio = False
        Me.txtFechaCierre4.Name = "txtFechaCierre4"
        Me.txtFechaCierre4.Size = New System.Drawing.Size(97, 21)
        Me.txtFechaCierre4.TabIndex = 3
        '
        'lblFechaEntrega4
        '
        Me.lblFechaEntrega4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaEntrega4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaEntrega4.Location = New System.Drawing.Point(106, 81)
        Me.lblFechaEntrega4.Name = "lblFechaEntrega4"
        Me.lblFechaEntrega4.Size = New System.Drawing.Size(131, 29)
        Me.lblFechaEntrega4.TabIndex = 7
        Me.lblFechaEntrega4.Text = "lblFechaEntrega4"
        Me.lblFechaEntrega4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFechaEntrega3
        '
        Me.lblFechaEntrega3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaEntrega3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaEntrega3.Location = New System.Drawing.Point(106, 54)
        Me.lblFechaEntrega3.Name = "lblFechaEntrega3"
        Me.lblFechaEntrega3.Size = New System.Drawing.Size(131, 27)
        Me.lblFechaEntrega3.TabIndex = 6
        Me.lblFechaEntrega3.Text = "lblFechaEntrega3"
        Me.lblFechaEntrega3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFechaEntrega2
        '
        Me.lblFechaEntrega2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaEntrega2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaEntrega2.Location = New System.Drawing.Point(106, 27)
        Me.lblFechaEntrega2.Name = "lblFechaEntrega2"
        Me.lblFechaEntrega2.Size = New System.Drawing.Size(131, 27)
        Me.lblFechaEntrega2.TabIndex = 5
        Me.lblFechaEntrega2.Text = "lblFechaEntrega2"
        Me.lblFechaEntrega2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFechaCierre2
        '
        Me.txtFechaCierre2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFechaCierre2.FormatoAño = Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha.EnumFormatoAño.Cuatro
        Me.txtFechaCierre2.Location = New System.Drawing.Point(3, 30)
        Me.txtFechaCierre2.MostrarErrorProvider = False
        Me.txtFechaCierre2.MostrarMarcaObligatorio = False
        Me.txtFechaCierre2.Name = "txtFechaCierre2"
        Me.txtFechaCierre2.Size = New System.Drawing.Size(97, 21)
        Me.txtFechaCierre2.TabIndex = 1
        '
        'lblFechaEntrega1
        '
        Me.lblFechaEntrega1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFechaEntrega1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFechaEntrega1.Location = New System.Drawing.Point(106, 0)
        Me.lblFechaEntrega1.Name = "lblFechaEntrega1"
        Me.lblFechaEntrega1.Size = New System.Drawing.Size(131, 27)
        Me.lblFechaEntrega1.TabIndex = 4
        Me.lblFechaEntrega1.Text = "lblFechaEntrega1"
        Me.lblFechaEntrega1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFechaCierre1
        '
        Me.txtFechaCierre1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFechaCierre1.FormatoAño = Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha.EnumFormatoAño.Cuatro
        Me.txtFechaCierre1.Location = New System.Drawing.Point(3, 3)
        Me.txtFechaCierre1.MostrarErrorProvider = False
        Me.txtFechaCierre1.MostrarMarcaObligatorio = False
        Me.txtFechaCierre1.Name = "txtFechaCierre1"
        Me.txtFechaCierre1.Size = New System.Drawing.Size(97, 21)
        Me.txtFechaCierre1.TabIndex = 0
        '
        'txtFechaCierre3
        '
        Me.txtFechaCierre3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFechaCierre3.FormatoAño = Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha.EnumFormatoAño.Cuatro
        Me.txtFechaCierre3.Location = New System.Drawing.Point(3, 57)
        Me.txtFechaCierre3.MostrarErrorProvider = False
        Me.txtFechaCierre3.MostrarMarcaObligatorio = False
        Me.txtFechaCierre3.Name = "txtFechaCierre3"
        Me.txtFechaCierre3.Size = New System.Drawing.Size(97, 21)
        Me.txtFechaCierre3.TabIndex = 2
        '
        'frmFechasTrimestres
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = My.Resources.Resources.CBT_fechas
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(398, 535)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnActualizar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFechasTrimestres"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnActualizar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFechaCierre2 As Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
    Friend WithEvents txtFechaCierre3 As Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
    Friend WithEvents lblFechaEntrega4 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFechaEntrega3 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFechaEntrega2 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFechaEntrega1 As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents txtFechaCierre4 As Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
    Friend WithEvents txtFechaCierre1 As Galvelor.GARRATRA.Controles.TextBoxes.TextoFecha
End Class
