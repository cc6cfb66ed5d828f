<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpPasivosVinculados
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlExplicacion = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlClaves = New System.Windows.Forms.TableLayoutPanel()
        Me.editClave732199 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave73219 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.editClave732189 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave73218 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave732179 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave73217 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave732169 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave73216 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave732159 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label()
        Me.lblEjercicioActual = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.editClave73215 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.pnlExplicacion.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.pnlClaves.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExplicacion
        '
        Me.pnlExplicacion.Controls.Add(Me.Label5)
        Me.pnlExplicacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExplicacion.Location = New System.Drawing.Point(0, 0)
        Me.pnlExplicacion.Name = "pnlExplicacion"
        Me.pnlExplicacion.Size = New System.Drawing.Size(551, 36)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(486, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Pasivos vinculados con activos no corrientes mante" & _
            "nidos para la venta""," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "teniendo en cuenta la naturaleza de la partida de procedencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 207)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(551, 39)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(462, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(371, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 50
        Me.btnAceptar.TabStop = False
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlClaves
        '
        Me.pnlClaves.BackColor = System.Drawing.Color.White
        Me.pnlClaves.ColumnCount = 4
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlClaves.Controls.Add(Me.editClave732199, 3, 5)
        Me.pnlClaves.Controls.Add(Me.editClave73219, 2, 5)
        Me.pnlClaves.Controls.Add(Me.Label4, 1, 5)
        Me.pnlClaves.Controls.Add(Me.Label3, 0, 5)
        Me.pnlClaves.Controls.Add(Me.editClave732189, 3, 4)
        Me.pnlClaves.Controls.Add(Me.editClave73218, 2, 4)
        Me.pnlClaves.Controls.Add(Me.editClave732179, 3, 3)
        Me.pnlClaves.Controls.Add(Me.editClave73217, 2, 3)
        Me.pnlClaves.Controls.Add(Me.editClave732169, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave73216, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave732159, 3, 1)
        Me.pnlClaves.Controls.Add(Me.Label18, 1, 4)
        Me.pnlClaves.Controls.Add(Me.Label17, 0, 4)
        Me.pnlClaves.Controls.Add(Me.Label14, 1, 3)
        Me.pnlClaves.Controls.Add(Me.Label13, 0, 3)
        Me.pnlClaves.Controls.Add(Me.Label10, 1, 2)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 2)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioAnterior, 3, 0)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioActual, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 0)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Controls.Add(Me.editClave73215, 2, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 6
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.Size = New System.Drawing.Size(551, 160)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave732199
        '
        Me.editClave732199.Clave = "C732199"
        Me.editClave732199.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave732199.Location = New System.Drawing.Point(470, 137)
        Me.editClave732199.MostrarErrorProvider = False
        Me.editClave732199.MostrarMarcaObligatorio = False
        Me.editClave732199.MostrarTitulo = False
        Me.editClave732199.Name = "editClave732199"
        Me.editClave732199.Size = New System.Drawing.Size(78, 21)
        Me.editClave732199.TabIndex = 41
        Me.editClave732199.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave73219
        '
        Me.editClave73219.Clave = "C73219"
        Me.editClave73219.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave73219.Location = New System.Drawing.Point(388, 137)
        Me.editClave73219.MostrarErrorProvider = False
        Me.editClave73219.MostrarMarcaObligatorio = False
        Me.editClave73219.MostrarTitulo = False
        Me.editClave73219.Name = "editClave73219"
        Me.editClave73219.Size = New System.Drawing.Size(76, 21)
        Me.editClave73219.TabIndex = 40
        Me.editClave73219.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.Location = New System.Drawing.Point(333, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 24)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "73219"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(3, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(324, 24)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "5. Provisiones"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave732189
        '
        Me.editClave732189.Clave = "C732189"
        Me.editClave732189.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave732189.Location = New System.Drawing.Point(470, 110)
        Me.editClave732189.MostrarErrorProvider = False
        Me.editClave732189.MostrarMarcaObligatorio = False
        Me.editClave732189.MostrarTitulo = False
        Me.editClave732189.Name = "editClave732189"
        Me.editClave732189.Size = New System.Drawing.Size(78, 21)
        Me.editClave732189.TabIndex = 37
        Me.editClave732189.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave73218
        '
        Me.editClave73218.Clave = "C73218"
        Me.editClave73218.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave73218.Location = New System.Drawing.Point(388, 110)
        Me.editClave73218.MostrarErrorProvider = False
        Me.editClave73218.MostrarMarcaObligatorio = False
        Me.editClave73218.MostrarTitulo = False
        Me.editClave73218.Name = "editClave73218"
        Me.editClave73218.Size = New System.Drawing.Size(76, 21)
        Me.editClave73218.TabIndex = 36
        Me.editClave73218.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave732179
        '
        Me.editClave732179.Clave = "C732179"
        Me.editClave732179.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave732179.Location = New System.Drawing.Point(470, 83)
        Me.editClave732179.MostrarErrorProvider = False
        Me.editClave732179.MostrarMarcaObligatorio = False
        Me.editClave732179.MostrarTitulo = False
        Me.editClave732179.Name = "editClave732179"
        Me.editClave732179.Size = New System.Drawing.Size(78, 21)
        Me.editClave732179.TabIndex = 35
        Me.editClave732179.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave73217
        '
        Me.editClave73217.Clave = "C73217"
        Me.editClave73217.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave73217.Location = New System.Drawing.Point(388, 83)
        Me.editClave73217.MostrarErrorProvider = False
        Me.editClave73217.MostrarMarcaObligatorio = False
        Me.editClave73217.MostrarTitulo = False
        Me.editClave73217.Name = "editClave73217"
        Me.editClave73217.Size = New System.Drawing.Size(76, 21)
        Me.editClave73217.TabIndex = 34
        Me.editClave73217.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave732169
        '
        Me.editClave732169.Clave = "C732169"
        Me.editClave732169.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave732169.Location = New System.Drawing.Point(470, 56)
        Me.editClave732169.MostrarErrorProvider = False
        Me.editClave732169.MostrarMarcaObligatorio = False
        Me.editClave732169.MostrarTitulo = False
        Me.editClave732169.Name = "editClave732169"
        Me.editClave732169.Size = New System.Drawing.Size(78, 21)
        Me.editClave732169.TabIndex = 33
        Me.editClave732169.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave73216
        '
        Me.editClave73216.Clave = "C73216"
        Me.editClave73216.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave73216.Location = New System.Drawing.Point(388, 56)
        Me.editClave73216.MostrarErrorProvider = False
        Me.editClave73216.MostrarMarcaObligatorio = False
        Me.editClave73216.MostrarTitulo = False
        Me.editClave73216.Name = "editClave73216"
        Me.editClave73216.Size = New System.Drawing.Size(76, 21)
        Me.editClave73216.TabIndex = 32
        Me.editClave73216.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave732159
        '
        Me.editClave732159.Clave = "C732159"
        Me.editClave732159.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave732159.Location = New System.Drawing.Point(470, 29)
        Me.editClave732159.MostrarErrorProvider = False
        Me.editClave732159.MostrarMarcaObligatorio = False
        Me.editClave732159.MostrarTitulo = False
        Me.editClave732159.Name = "editClave732159"
        Me.editClave732159.Size = New System.Drawing.Size(78, 21)
        Me.editClave732159.TabIndex = 31
        Me.editClave732159.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(333, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "73218"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 110)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(324, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "4. Acreedores comerciales y otras cuentas a pagar"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Location = New System.Drawing.Point(333, 83)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "73217"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(324, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "3. Resto de deudas financieras a corto plazo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(333, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "73216"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(324, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Resto de deudas financieras a largo plazo"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(333, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "73215"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(470, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(78, 13)
        Me.lblEjercicioAnterior.TabIndex = 5
        Me.lblEjercicioAnterior.Text = "2009"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEjercicioActual
        '
        Me.lblEjercicioActual.AutoSize = True
        Me.lblEjercicioActual.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioActual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioActual.Location = New System.Drawing.Point(388, 0)
        Me.lblEjercicioActual.Name = "lblEjercicioActual"
        Me.lblEjercicioActual.Size = New System.Drawing.Size(76, 13)
        Me.lblEjercicioActual.TabIndex = 4
        Me.lblEjercicioActual.Text = "2010"
        Me.lblEjercicioActual.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(324, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PASIVOS VINCULADOS CON ACTIVOS NO CORRIENTES MANTENIDOS PARA LA VENTA"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Deudas con entidades de crédito a largo y corto plazo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave73215
        '
        Me.editClave73215.Clave = "C73215"
        Me.editClave73215.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave73215.Location = New System.Drawing.Point(388, 29)
        Me.editClave73215.MostrarErrorProvider = False
        Me.editClave73215.MostrarMarcaObligatorio = False
        Me.editClave73215.MostrarTitulo = False
        Me.editClave73215.Name = "editClave73215"
        Me.editClave73215.Size = New System.Drawing.Size(76, 21)
        Me.editClave73215.TabIndex = 29
        Me.editClave73215.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'frmPopUpPasivosVinculados
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(551, 246)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpPasivosVinculados"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 32100"
        Me.pnlExplicacion.ResumeLayout(False)
        Me.pnlExplicacion.PerformLayout()
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlClaves.ResumeLayout(False)
        Me.pnlClaves.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlExplicacion As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlClaves As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents editClave73218 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave732179 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave73217 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave732169 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave73216 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave732159 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioAnterior As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioActual As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave73215 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave732189 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave732199 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave73219 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
