<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpActivos
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlExplicacion = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlClaves = New System.Windows.Forms.TableLayoutPanel
        Me.editClave722159 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave72215 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave722149 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave722139 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave72214 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave72213 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave722129 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave72212 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave722119 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave72211 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave722109 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label
        Me.lblEjercicioActual = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editClave72210 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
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
        Me.Label5.Size = New System.Drawing.Size(474, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Activos no corrientes mantenidos para la venta"",  t" & _
            "eniendo en cuenta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "la naturaleza de la partida de procedencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 216)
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
        Me.pnlClaves.Controls.Add(Me.editClave722159, 3, 6)
        Me.pnlClaves.Controls.Add(Me.editClave72215, 2, 6)
        Me.pnlClaves.Controls.Add(Me.editClave722149, 3, 5)
        Me.pnlClaves.Controls.Add(Me.editClave722139, 3, 4)
        Me.pnlClaves.Controls.Add(Me.editClave72214, 2, 5)
        Me.pnlClaves.Controls.Add(Me.editClave72213, 2, 4)
        Me.pnlClaves.Controls.Add(Me.editClave722129, 3, 3)
        Me.pnlClaves.Controls.Add(Me.editClave72212, 2, 3)
        Me.pnlClaves.Controls.Add(Me.editClave722119, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave72211, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave722109, 3, 1)
        Me.pnlClaves.Controls.Add(Me.Label26, 1, 6)
        Me.pnlClaves.Controls.Add(Me.Label25, 0, 6)
        Me.pnlClaves.Controls.Add(Me.Label22, 1, 5)
        Me.pnlClaves.Controls.Add(Me.Label21, 0, 5)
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
        Me.pnlClaves.Controls.Add(Me.editClave72210, 2, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 7
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.Size = New System.Drawing.Size(551, 174)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave722159
        '
        Me.editClave722159.Clave = "C722159"
        Me.editClave722159.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722159.Location = New System.Drawing.Point(470, 151)
        Me.editClave722159.MostrarErrorProvider = False
        Me.editClave722159.MostrarMarcaObligatorio = False
        Me.editClave722159.MostrarTitulo = False
        Me.editClave722159.Name = "editClave722159"
        Me.editClave722159.Size = New System.Drawing.Size(78, 21)
        Me.editClave722159.TabIndex = 41
        Me.editClave722159.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave72215
        '
        Me.editClave72215.Clave = "C72215"
        Me.editClave72215.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72215.Location = New System.Drawing.Point(388, 151)
        Me.editClave72215.MostrarErrorProvider = False
        Me.editClave72215.MostrarMarcaObligatorio = False
        Me.editClave72215.MostrarTitulo = False
        Me.editClave72215.Name = "editClave72215"
        Me.editClave72215.Size = New System.Drawing.Size(76, 21)
        Me.editClave72215.TabIndex = 40
        Me.editClave72215.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave722149
        '
        Me.editClave722149.Clave = "C722149"
        Me.editClave722149.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722149.Location = New System.Drawing.Point(470, 124)
        Me.editClave722149.MostrarErrorProvider = False
        Me.editClave722149.MostrarMarcaObligatorio = False
        Me.editClave722149.MostrarTitulo = False
        Me.editClave722149.Name = "editClave722149"
        Me.editClave722149.Size = New System.Drawing.Size(78, 21)
        Me.editClave722149.TabIndex = 39
        Me.editClave722149.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave722139
        '
        Me.editClave722139.Clave = "C722139"
        Me.editClave722139.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722139.Location = New System.Drawing.Point(470, 97)
        Me.editClave722139.MostrarErrorProvider = False
        Me.editClave722139.MostrarMarcaObligatorio = False
        Me.editClave722139.MostrarTitulo = False
        Me.editClave722139.Name = "editClave722139"
        Me.editClave722139.Size = New System.Drawing.Size(78, 21)
        Me.editClave722139.TabIndex = 37
        Me.editClave722139.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave72214
        '
        Me.editClave72214.Clave = "C72214"
        Me.editClave72214.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72214.Location = New System.Drawing.Point(388, 124)
        Me.editClave72214.MostrarErrorProvider = False
        Me.editClave72214.MostrarMarcaObligatorio = False
        Me.editClave72214.MostrarTitulo = False
        Me.editClave72214.Name = "editClave72214"
        Me.editClave72214.Size = New System.Drawing.Size(76, 21)
        Me.editClave72214.TabIndex = 38
        Me.editClave72214.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave72213
        '
        Me.editClave72213.Clave = "C72213"
        Me.editClave72213.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72213.Location = New System.Drawing.Point(388, 97)
        Me.editClave72213.MostrarErrorProvider = False
        Me.editClave72213.MostrarMarcaObligatorio = False
        Me.editClave72213.MostrarTitulo = False
        Me.editClave72213.Name = "editClave72213"
        Me.editClave72213.Size = New System.Drawing.Size(76, 21)
        Me.editClave72213.TabIndex = 36
        Me.editClave72213.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave722129
        '
        Me.editClave722129.Clave = "C722129"
        Me.editClave722129.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722129.Location = New System.Drawing.Point(470, 70)
        Me.editClave722129.MostrarErrorProvider = False
        Me.editClave722129.MostrarMarcaObligatorio = False
        Me.editClave722129.MostrarTitulo = False
        Me.editClave722129.Name = "editClave722129"
        Me.editClave722129.Size = New System.Drawing.Size(78, 21)
        Me.editClave722129.TabIndex = 35
        Me.editClave722129.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave72212
        '
        Me.editClave72212.Clave = "C72212"
        Me.editClave72212.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72212.Location = New System.Drawing.Point(388, 70)
        Me.editClave72212.MostrarErrorProvider = False
        Me.editClave72212.MostrarMarcaObligatorio = False
        Me.editClave72212.MostrarTitulo = False
        Me.editClave72212.Name = "editClave72212"
        Me.editClave72212.Size = New System.Drawing.Size(76, 21)
        Me.editClave72212.TabIndex = 34
        Me.editClave72212.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave722119
        '
        Me.editClave722119.Clave = "C722119"
        Me.editClave722119.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722119.Location = New System.Drawing.Point(470, 43)
        Me.editClave722119.MostrarErrorProvider = False
        Me.editClave722119.MostrarMarcaObligatorio = False
        Me.editClave722119.MostrarTitulo = False
        Me.editClave722119.Name = "editClave722119"
        Me.editClave722119.Size = New System.Drawing.Size(78, 21)
        Me.editClave722119.TabIndex = 33
        Me.editClave722119.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave72211
        '
        Me.editClave72211.Clave = "C72211"
        Me.editClave72211.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72211.Location = New System.Drawing.Point(388, 43)
        Me.editClave72211.MostrarErrorProvider = False
        Me.editClave72211.MostrarMarcaObligatorio = False
        Me.editClave72211.MostrarTitulo = False
        Me.editClave72211.Name = "editClave72211"
        Me.editClave72211.Size = New System.Drawing.Size(76, 21)
        Me.editClave72211.TabIndex = 32
        Me.editClave72211.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave722109
        '
        Me.editClave722109.Clave = "C722109"
        Me.editClave722109.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave722109.Location = New System.Drawing.Point(470, 16)
        Me.editClave722109.MostrarErrorProvider = False
        Me.editClave722109.MostrarMarcaObligatorio = False
        Me.editClave722109.MostrarTitulo = False
        Me.editClave722109.Name = "editClave722109"
        Me.editClave722109.Size = New System.Drawing.Size(78, 21)
        Me.editClave722109.TabIndex = 31
        Me.editClave722109.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label26.Location = New System.Drawing.Point(333, 151)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 24)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "72215"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label25.Location = New System.Drawing.Point(3, 151)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(324, 24)
        Me.Label25.TabIndex = 27
        Me.Label25.Text = "6. Deudores comerciales y otras cuentas a cobrar"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label22.Location = New System.Drawing.Point(333, 124)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(49, 24)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "72214"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label21.Location = New System.Drawing.Point(3, 124)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(324, 24)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "5. Existencias"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(333, 97)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "72213"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(324, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "4. Otras inversiones financieras a largo y corto plazo (valor neto)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Location = New System.Drawing.Point(333, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "72212"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(324, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "3. Instrumentos de patrimonio a largo y corto plazo (valor neto)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(333, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "72211"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(324, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Inmovilizado intangible (valor neto)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(333, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "72210"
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
        Me.Label1.Size = New System.Drawing.Size(324, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACTIVOS NO CORRIENTES MANTENIDOS PARA LA VENTA"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Inmovilizado material e inversiones inmobiliarias (valor neto)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave72210
        '
        Me.editClave72210.Clave = "C72210"
        Me.editClave72210.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave72210.Location = New System.Drawing.Point(388, 16)
        Me.editClave72210.MostrarErrorProvider = False
        Me.editClave72210.MostrarMarcaObligatorio = False
        Me.editClave72210.MostrarTitulo = False
        Me.editClave72210.Name = "editClave72210"
        Me.editClave72210.Size = New System.Drawing.Size(76, 21)
        Me.editClave72210.TabIndex = 0
        Me.editClave72210.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'frmPopUpActivos
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(551, 255)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpActivos"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 12100"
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
    Friend WithEvents editClave72214 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave72213 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722129 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave72212 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722119 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave72211 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722109 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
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
    Friend WithEvents editClave72210 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722149 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722139 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave72215 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave722159 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
End Class
