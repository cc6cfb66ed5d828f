<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpOperacionesInterrumpidas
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
        Me.pnlExplicacion = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlBotones = New System.Windows.Forms.Panel()
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlClaves = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.editClave814309 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81430 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814299 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814289 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81429 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81428 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814279 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81427 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814269 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81426 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814259 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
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
        Me.editClave81425 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.editClave81431 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81432 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81433 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814319 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814329 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814339 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81434 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814349 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81435 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814359 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81436 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814369 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave81437 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.editClave814379 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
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
        Me.pnlExplicacion.Size = New System.Drawing.Size(681, 36)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(561, 26)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Ingresos y gastos de operaciones interrumpidas"",  te" & _
            "niendo en cuenta la naturaleza de " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "la partida de procede" & _
            "ncia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 400)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(681, 39)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(601, 6)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(510, 6)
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
        Me.pnlClaves.Controls.Add(Me.Label8, 1, 6)
        Me.pnlClaves.Controls.Add(Me.Label7, 0, 6)
        Me.pnlClaves.Controls.Add(Me.editClave814309, 3, 6)
        Me.pnlClaves.Controls.Add(Me.editClave81430, 2, 6)
        Me.pnlClaves.Controls.Add(Me.editClave814299, 3, 5)
        Me.pnlClaves.Controls.Add(Me.editClave814289, 3, 4)
        Me.pnlClaves.Controls.Add(Me.editClave81429, 2, 5)
        Me.pnlClaves.Controls.Add(Me.editClave81428, 2, 4)
        Me.pnlClaves.Controls.Add(Me.editClave814279, 3, 3)
        Me.pnlClaves.Controls.Add(Me.editClave81427, 2, 3)
        Me.pnlClaves.Controls.Add(Me.editClave814269, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81426, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave814259, 3, 1)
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
        Me.pnlClaves.Controls.Add(Me.editClave81425, 2, 1)
        Me.pnlClaves.Controls.Add(Me.Label12, 0, 7)
        Me.pnlClaves.Controls.Add(Me.Label15, 0, 8)
        Me.pnlClaves.Controls.Add(Me.Label16, 0, 9)
        Me.pnlClaves.Controls.Add(Me.Label19, 0, 10)
        Me.pnlClaves.Controls.Add(Me.Label20, 0, 11)
        Me.pnlClaves.Controls.Add(Me.Label23, 0, 12)
        Me.pnlClaves.Controls.Add(Me.Label24, 0, 13)
        Me.pnlClaves.Controls.Add(Me.editClave81431, 2, 7)
        Me.pnlClaves.Controls.Add(Me.editClave81432, 2, 8)
        Me.pnlClaves.Controls.Add(Me.editClave81433, 2, 9)
        Me.pnlClaves.Controls.Add(Me.editClave814319, 3, 7)
        Me.pnlClaves.Controls.Add(Me.editClave814329, 3, 8)
        Me.pnlClaves.Controls.Add(Me.editClave814339, 3, 9)
        Me.pnlClaves.Controls.Add(Me.editClave81434, 2, 10)
        Me.pnlClaves.Controls.Add(Me.editClave814349, 3, 10)
        Me.pnlClaves.Controls.Add(Me.editClave81435, 2, 11)
        Me.pnlClaves.Controls.Add(Me.editClave814359, 3, 11)
        Me.pnlClaves.Controls.Add(Me.editClave81436, 2, 12)
        Me.pnlClaves.Controls.Add(Me.editClave814369, 3, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81437, 2, 13)
        Me.pnlClaves.Controls.Add(Me.editClave814379, 3, 13)
        Me.pnlClaves.Controls.Add(Me.Label11, 1, 7)
        Me.pnlClaves.Controls.Add(Me.Label25, 1, 8)
        Me.pnlClaves.Controls.Add(Me.Label26, 1, 9)
        Me.pnlClaves.Controls.Add(Me.Label27, 1, 10)
        Me.pnlClaves.Controls.Add(Me.Label28, 1, 11)
        Me.pnlClaves.Controls.Add(Me.Label29, 1, 12)
        Me.pnlClaves.Controls.Add(Me.Label30, 1, 13)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 14
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.Size = New System.Drawing.Size(681, 364)
        Me.pnlClaves.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.Location = New System.Drawing.Point(411, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 24)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "81430"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Location = New System.Drawing.Point(3, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(402, 24)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "6. Amortización del inmovilizado (-)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave814309
        '
        Me.editClave814309.Clave = "C814309"
        Me.editClave814309.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814309.Location = New System.Drawing.Point(581, 151)
        Me.editClave814309.MostrarErrorProvider = False
        Me.editClave814309.MostrarMarcaObligatorio = False
        Me.editClave814309.MostrarTitulo = False
        Me.editClave814309.Name = "editClave814309"
        Me.editClave814309.Size = New System.Drawing.Size(97, 21)
        Me.editClave814309.TabIndex = 41
        Me.editClave814309.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81430
        '
        Me.editClave81430.Clave = "C81430"
        Me.editClave81430.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81430.Location = New System.Drawing.Point(479, 151)
        Me.editClave81430.MostrarErrorProvider = False
        Me.editClave81430.MostrarMarcaObligatorio = False
        Me.editClave81430.MostrarTitulo = False
        Me.editClave81430.Name = "editClave81430"
        Me.editClave81430.Size = New System.Drawing.Size(96, 21)
        Me.editClave81430.TabIndex = 40
        Me.editClave81430.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814299
        '
        Me.editClave814299.Clave = "C814299"
        Me.editClave814299.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814299.Location = New System.Drawing.Point(581, 124)
        Me.editClave814299.MostrarErrorProvider = False
        Me.editClave814299.MostrarMarcaObligatorio = False
        Me.editClave814299.MostrarTitulo = False
        Me.editClave814299.Name = "editClave814299"
        Me.editClave814299.Size = New System.Drawing.Size(97, 21)
        Me.editClave814299.TabIndex = 39
        Me.editClave814299.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814289
        '
        Me.editClave814289.Clave = "C814289"
        Me.editClave814289.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814289.Location = New System.Drawing.Point(581, 97)
        Me.editClave814289.MostrarErrorProvider = False
        Me.editClave814289.MostrarMarcaObligatorio = False
        Me.editClave814289.MostrarTitulo = False
        Me.editClave814289.Name = "editClave814289"
        Me.editClave814289.Size = New System.Drawing.Size(97, 21)
        Me.editClave814289.TabIndex = 37
        Me.editClave814289.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81429
        '
        Me.editClave81429.Clave = "C81429"
        Me.editClave81429.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81429.Location = New System.Drawing.Point(479, 124)
        Me.editClave81429.MostrarErrorProvider = False
        Me.editClave81429.MostrarMarcaObligatorio = False
        Me.editClave81429.MostrarTitulo = False
        Me.editClave81429.Name = "editClave81429"
        Me.editClave81429.Size = New System.Drawing.Size(96, 21)
        Me.editClave81429.TabIndex = 38
        Me.editClave81429.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81428
        '
        Me.editClave81428.Clave = "C81428"
        Me.editClave81428.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81428.Location = New System.Drawing.Point(479, 97)
        Me.editClave81428.MostrarErrorProvider = False
        Me.editClave81428.MostrarMarcaObligatorio = False
        Me.editClave81428.MostrarTitulo = False
        Me.editClave81428.Name = "editClave81428"
        Me.editClave81428.Size = New System.Drawing.Size(96, 21)
        Me.editClave81428.TabIndex = 36
        Me.editClave81428.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814279
        '
        Me.editClave814279.Clave = "C814279"
        Me.editClave814279.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814279.Location = New System.Drawing.Point(581, 70)
        Me.editClave814279.MostrarErrorProvider = False
        Me.editClave814279.MostrarMarcaObligatorio = False
        Me.editClave814279.MostrarTitulo = False
        Me.editClave814279.Name = "editClave814279"
        Me.editClave814279.Size = New System.Drawing.Size(97, 21)
        Me.editClave814279.TabIndex = 35
        Me.editClave814279.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81427
        '
        Me.editClave81427.Clave = "C81427"
        Me.editClave81427.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81427.Location = New System.Drawing.Point(479, 70)
        Me.editClave81427.MostrarErrorProvider = False
        Me.editClave81427.MostrarMarcaObligatorio = False
        Me.editClave81427.MostrarTitulo = False
        Me.editClave81427.Name = "editClave81427"
        Me.editClave81427.Size = New System.Drawing.Size(96, 21)
        Me.editClave81427.TabIndex = 34
        Me.editClave81427.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814269
        '
        Me.editClave814269.Clave = "C814269"
        Me.editClave814269.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814269.Location = New System.Drawing.Point(581, 43)
        Me.editClave814269.MostrarErrorProvider = False
        Me.editClave814269.MostrarMarcaObligatorio = False
        Me.editClave814269.MostrarTitulo = False
        Me.editClave814269.Name = "editClave814269"
        Me.editClave814269.Size = New System.Drawing.Size(97, 21)
        Me.editClave814269.TabIndex = 33
        Me.editClave814269.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81426
        '
        Me.editClave81426.Clave = "C81426"
        Me.editClave81426.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81426.Location = New System.Drawing.Point(479, 43)
        Me.editClave81426.MostrarErrorProvider = False
        Me.editClave81426.MostrarMarcaObligatorio = False
        Me.editClave81426.MostrarTitulo = False
        Me.editClave81426.Name = "editClave81426"
        Me.editClave81426.Size = New System.Drawing.Size(96, 21)
        Me.editClave81426.TabIndex = 32
        Me.editClave81426.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814259
        '
        Me.editClave814259.Clave = "C814259"
        Me.editClave814259.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814259.Location = New System.Drawing.Point(581, 16)
        Me.editClave814259.MostrarErrorProvider = False
        Me.editClave814259.MostrarMarcaObligatorio = False
        Me.editClave814259.MostrarTitulo = False
        Me.editClave814259.Name = "editClave814259"
        Me.editClave814259.Size = New System.Drawing.Size(97, 21)
        Me.editClave814259.TabIndex = 31
        Me.editClave814259.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label22.Location = New System.Drawing.Point(411, 124)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(62, 24)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "81429"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label21.Location = New System.Drawing.Point(3, 124)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(402, 24)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "5. Resto de gastos de explotación (+/-)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(411, 97)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "81428"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(402, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "4. Gastos de personal (-)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Location = New System.Drawing.Point(411, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "81427"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(402, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "3. Resto de ingresos de explotación (+)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(411, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "81426"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(402, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Aprovisionamientos (+/-)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(411, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "81425"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(581, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(97, 13)
        Me.lblEjercicioAnterior.TabIndex = 5
        Me.lblEjercicioAnterior.Text = "2009"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEjercicioActual
        '
        Me.lblEjercicioActual.AutoSize = True
        Me.lblEjercicioActual.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioActual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioActual.Location = New System.Drawing.Point(479, 0)
        Me.lblEjercicioActual.Name = "lblEjercicioActual"
        Me.lblEjercicioActual.Size = New System.Drawing.Size(96, 13)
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
        Me.Label1.Size = New System.Drawing.Size(402, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "INGRESOS Y GASTOS PROCEDENTES DE OPERACIONES INTERRUMPIDAS"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(402, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Importe neto de la cifra de negocios (+)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave81425
        '
        Me.editClave81425.Clave = "C81425"
        Me.editClave81425.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81425.Location = New System.Drawing.Point(479, 16)
        Me.editClave81425.MostrarErrorProvider = False
        Me.editClave81425.MostrarMarcaObligatorio = False
        Me.editClave81425.MostrarTitulo = False
        Me.editClave81425.Name = "editClave81425"
        Me.editClave81425.Size = New System.Drawing.Size(96, 21)
        Me.editClave81425.TabIndex = 0
        Me.editClave81425.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label12.Location = New System.Drawing.Point(3, 178)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(402, 24)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "7. Deterioro y resultados por enajenaciones del inmovilizado (+/-)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label15.Location = New System.Drawing.Point(3, 205)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(402, 24)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "8. Ingresos financieros (+)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label16.Location = New System.Drawing.Point(3, 232)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(402, 24)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "9. Gastos financieros (-)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label19.Location = New System.Drawing.Point(3, 259)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(402, 24)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "10. Variación del valor razonable de instrumentos financieros (+/-)"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label20.Location = New System.Drawing.Point(3, 286)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(402, 24)
        Me.Label20.TabIndex = 48
        Me.Label20.Text = "11. Deterioro y resultado por enajenaciones de instrumentos financieros (+/-)"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label23.Location = New System.Drawing.Point(3, 313)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(402, 24)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "12. Resto de resultados (+/-)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label24.Location = New System.Drawing.Point(3, 340)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(402, 24)
        Me.Label24.TabIndex = 50
        Me.Label24.Text = "13. Impuesto sobre beneficios (+/-)"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave81431
        '
        Me.editClave81431.Clave = "C81431"
        Me.editClave81431.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81431.Location = New System.Drawing.Point(479, 178)
        Me.editClave81431.MostrarErrorProvider = False
        Me.editClave81431.MostrarMarcaObligatorio = False
        Me.editClave81431.MostrarTitulo = False
        Me.editClave81431.Name = "editClave81431"
        Me.editClave81431.Size = New System.Drawing.Size(96, 21)
        Me.editClave81431.TabIndex = 42
        Me.editClave81431.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81432
        '
        Me.editClave81432.Clave = "C81432"
        Me.editClave81432.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81432.Location = New System.Drawing.Point(479, 205)
        Me.editClave81432.MostrarErrorProvider = False
        Me.editClave81432.MostrarMarcaObligatorio = False
        Me.editClave81432.MostrarTitulo = False
        Me.editClave81432.Name = "editClave81432"
        Me.editClave81432.Size = New System.Drawing.Size(96, 21)
        Me.editClave81432.TabIndex = 44
        Me.editClave81432.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81433
        '
        Me.editClave81433.Clave = "C81433"
        Me.editClave81433.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81433.Location = New System.Drawing.Point(479, 232)
        Me.editClave81433.MostrarErrorProvider = False
        Me.editClave81433.MostrarMarcaObligatorio = False
        Me.editClave81433.MostrarTitulo = False
        Me.editClave81433.Name = "editClave81433"
        Me.editClave81433.Size = New System.Drawing.Size(96, 21)
        Me.editClave81433.TabIndex = 46
        Me.editClave81433.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814319
        '
        Me.editClave814319.Clave = "C814319"
        Me.editClave814319.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814319.Location = New System.Drawing.Point(581, 178)
        Me.editClave814319.MostrarErrorProvider = False
        Me.editClave814319.MostrarMarcaObligatorio = False
        Me.editClave814319.MostrarTitulo = False
        Me.editClave814319.Name = "editClave814319"
        Me.editClave814319.Size = New System.Drawing.Size(97, 21)
        Me.editClave814319.TabIndex = 43
        Me.editClave814319.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814329
        '
        Me.editClave814329.Clave = "C814329"
        Me.editClave814329.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814329.Location = New System.Drawing.Point(581, 205)
        Me.editClave814329.MostrarErrorProvider = False
        Me.editClave814329.MostrarMarcaObligatorio = False
        Me.editClave814329.MostrarTitulo = False
        Me.editClave814329.Name = "editClave814329"
        Me.editClave814329.Size = New System.Drawing.Size(97, 21)
        Me.editClave814329.TabIndex = 45
        Me.editClave814329.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814339
        '
        Me.editClave814339.Clave = "C814339"
        Me.editClave814339.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814339.Location = New System.Drawing.Point(581, 232)
        Me.editClave814339.MostrarErrorProvider = False
        Me.editClave814339.MostrarMarcaObligatorio = False
        Me.editClave814339.MostrarTitulo = False
        Me.editClave814339.Name = "editClave814339"
        Me.editClave814339.Size = New System.Drawing.Size(97, 21)
        Me.editClave814339.TabIndex = 47
        Me.editClave814339.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81434
        '
        Me.editClave81434.Clave = "C81434"
        Me.editClave81434.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81434.Location = New System.Drawing.Point(479, 259)
        Me.editClave81434.MostrarErrorProvider = False
        Me.editClave81434.MostrarMarcaObligatorio = False
        Me.editClave81434.MostrarTitulo = False
        Me.editClave81434.Name = "editClave81434"
        Me.editClave81434.Size = New System.Drawing.Size(96, 21)
        Me.editClave81434.TabIndex = 48
        Me.editClave81434.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814349
        '
        Me.editClave814349.Clave = "C814349"
        Me.editClave814349.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814349.Location = New System.Drawing.Point(581, 259)
        Me.editClave814349.MostrarErrorProvider = False
        Me.editClave814349.MostrarMarcaObligatorio = False
        Me.editClave814349.MostrarTitulo = False
        Me.editClave814349.Name = "editClave814349"
        Me.editClave814349.Size = New System.Drawing.Size(97, 21)
        Me.editClave814349.TabIndex = 49
        Me.editClave814349.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81435
        '
        Me.editClave81435.Clave = "C81435"
        Me.editClave81435.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81435.Location = New System.Drawing.Point(479, 286)
        Me.editClave81435.MostrarErrorProvider = False
        Me.editClave81435.MostrarMarcaObligatorio = False
        Me.editClave81435.MostrarTitulo = False
        Me.editClave81435.Name = "editClave81435"
        Me.editClave81435.Size = New System.Drawing.Size(96, 21)
        Me.editClave81435.TabIndex = 50
        Me.editClave81435.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814359
        '
        Me.editClave814359.Clave = "C814359"
        Me.editClave814359.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814359.Location = New System.Drawing.Point(581, 286)
        Me.editClave814359.MostrarErrorProvider = False
        Me.editClave814359.MostrarMarcaObligatorio = False
        Me.editClave814359.MostrarTitulo = False
        Me.editClave814359.Name = "editClave814359"
        Me.editClave814359.Size = New System.Drawing.Size(97, 21)
        Me.editClave814359.TabIndex = 51
        Me.editClave814359.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81436
        '
        Me.editClave81436.Clave = "C81436"
        Me.editClave81436.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81436.Location = New System.Drawing.Point(479, 313)
        Me.editClave81436.MostrarErrorProvider = False
        Me.editClave81436.MostrarMarcaObligatorio = False
        Me.editClave81436.MostrarTitulo = False
        Me.editClave81436.Name = "editClave81436"
        Me.editClave81436.Size = New System.Drawing.Size(96, 21)
        Me.editClave81436.TabIndex = 52
        Me.editClave81436.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814369
        '
        Me.editClave814369.Clave = "C814369"
        Me.editClave814369.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814369.Location = New System.Drawing.Point(581, 313)
        Me.editClave814369.MostrarErrorProvider = False
        Me.editClave814369.MostrarMarcaObligatorio = False
        Me.editClave814369.MostrarTitulo = False
        Me.editClave814369.Name = "editClave814369"
        Me.editClave814369.Size = New System.Drawing.Size(97, 21)
        Me.editClave814369.TabIndex = 53
        Me.editClave814369.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81437
        '
        Me.editClave81437.Clave = "C81437"
        Me.editClave81437.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81437.Location = New System.Drawing.Point(479, 340)
        Me.editClave81437.MostrarErrorProvider = False
        Me.editClave81437.MostrarMarcaObligatorio = False
        Me.editClave81437.MostrarTitulo = False
        Me.editClave81437.Name = "editClave81437"
        Me.editClave81437.Size = New System.Drawing.Size(96, 21)
        Me.editClave81437.TabIndex = 54
        Me.editClave81437.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814379
        '
        Me.editClave814379.Clave = "C814379"
        Me.editClave814379.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814379.Location = New System.Drawing.Point(581, 340)
        Me.editClave814379.MostrarErrorProvider = False
        Me.editClave814379.MostrarMarcaObligatorio = False
        Me.editClave814379.MostrarTitulo = False
        Me.editClave814379.Name = "editClave814379"
        Me.editClave814379.Size = New System.Drawing.Size(97, 21)
        Me.editClave814379.TabIndex = 55
        Me.editClave814379.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label11.Location = New System.Drawing.Point(411, 178)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 24)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "81431"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label25.Location = New System.Drawing.Point(411, 205)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(62, 24)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "81432"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label26.Location = New System.Drawing.Point(411, 232)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 24)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "81433"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label27.Location = New System.Drawing.Point(411, 259)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(62, 24)
        Me.Label27.TabIndex = 59
        Me.Label27.Text = "81434"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label28.Location = New System.Drawing.Point(411, 286)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 24)
        Me.Label28.TabIndex = 60
        Me.Label28.Text = "81435"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label29.Location = New System.Drawing.Point(411, 313)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(62, 24)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "81436"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label30.Location = New System.Drawing.Point(411, 340)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(62, 24)
        Me.Label30.TabIndex = 62
        Me.Label30.Text = "81437"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmPopUpOperacionesInterrumpidas
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(681, 439)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpOperacionesInterrumpidas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 42000"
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
    Friend WithEvents editClave81429 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81428 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814279 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81427 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814269 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81426 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814259 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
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
    Friend WithEvents editClave81425 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814299 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814289 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81430 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814309 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents editClave81431 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81432 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81433 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814319 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814329 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814339 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81434 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814349 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81435 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814359 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81436 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814369 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81437 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814379 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
