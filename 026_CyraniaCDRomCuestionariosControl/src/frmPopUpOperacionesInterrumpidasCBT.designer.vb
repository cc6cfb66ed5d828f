<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpOperacionesInterrumpidasCBT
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
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTrimestre1 = New System.Windows.Forms.Label()
        Me.lblTrimestre2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlClaves = New System.Windows.Forms.TableLayoutPanel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTrimestre4 = New System.Windows.Forms.Label()
        Me.lblTrimestre3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelEjercicio = New System.Windows.Forms.Panel()
        Me.lblEjercicio = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.editClave81437_4 = New usrTxtEditClave()
        Me.editClave81437_3 = New usrTxtEditClave()
        Me.editClave81437_2 = New usrTxtEditClave()
        Me.editClave81436_4 = New usrTxtEditClave()
        Me.editClave81436_3 = New usrTxtEditClave()
        Me.editClave81436_2 = New usrTxtEditClave()
        Me.editClave81435_4 = New usrTxtEditClave()
        Me.editClave81435_3 = New usrTxtEditClave()
        Me.editClave81435_2 = New usrTxtEditClave()
        Me.editClave81434_4 = New usrTxtEditClave()
        Me.editClave81434_3 = New usrTxtEditClave()
        Me.editClave81434_2 = New usrTxtEditClave()
        Me.editClave81433_4 = New usrTxtEditClave()
        Me.editClave81433_3 = New usrTxtEditClave()
        Me.editClave81433_2 = New usrTxtEditClave()
        Me.editClave81449_4 = New usrTxtEditClave()
        Me.editClave81449_3 = New usrTxtEditClave()
        Me.editClave81449_2 = New usrTxtEditClave()
        Me.editClave81432_4 = New usrTxtEditClave()
        Me.editClave81432_3 = New usrTxtEditClave()
        Me.editClave81432_2 = New usrTxtEditClave()
        Me.editClave81431_4 = New usrTxtEditClave()
        Me.editClave81431_3 = New usrTxtEditClave()
        Me.editClave81431_2 = New usrTxtEditClave()
        Me.editClave81430_4 = New usrTxtEditClave()
        Me.editClave81430_3 = New usrTxtEditClave()
        Me.editClave81430_2 = New usrTxtEditClave()
        Me.editClave81429_4 = New usrTxtEditClave()
        Me.editClave81429_3 = New usrTxtEditClave()
        Me.editClave81429_2 = New usrTxtEditClave()
        Me.editClave81428_4 = New usrTxtEditClave()
        Me.editClave81428_3 = New usrTxtEditClave()
        Me.editClave81428_2 = New usrTxtEditClave()
        Me.editClave81449_1 = New usrTxtEditClave()
        Me.editClave81426_4 = New usrTxtEditClave()
        Me.editClave81426_3 = New usrTxtEditClave()
        Me.editClave81426_2 = New usrTxtEditClave()
        Me.editClave81427_4 = New usrTxtEditClave()
        Me.editClave81427_3 = New usrTxtEditClave()
        Me.editClave81427_2 = New usrTxtEditClave()
        Me.editClave81448_4 = New usrTxtEditClave()
        Me.editClave81448_3 = New usrTxtEditClave()
        Me.editClave81448_2 = New usrTxtEditClave()
        Me.editClave81447_4 = New usrTxtEditClave()
        Me.editClave81447_3 = New usrTxtEditClave()
        Me.editClave81447_2 = New usrTxtEditClave()
        Me.editClave81448_1 = New usrTxtEditClave()
        Me.editClave81447_1 = New usrTxtEditClave()
        Me.editClave81446_1 = New usrTxtEditClave()
        Me.editClave81446_2 = New usrTxtEditClave()
        Me.editClave81446_3 = New usrTxtEditClave()
        Me.editClave81446_4 = New usrTxtEditClave()
        Me.editClave81445_4 = New usrTxtEditClave()
        Me.editClave81445_3 = New usrTxtEditClave()
        Me.editClave81445_2 = New usrTxtEditClave()
        Me.editClave81444_4 = New usrTxtEditClave()
        Me.editClave81444_3 = New usrTxtEditClave()
        Me.editClave81444_2 = New usrTxtEditClave()
        Me.editClave81445_1 = New usrTxtEditClave()
        Me.editClave81444_1 = New usrTxtEditClave()
        Me.editClave81443_4 = New usrTxtEditClave()
        Me.editClave81443_3 = New usrTxtEditClave()
        Me.editClave81443_2 = New usrTxtEditClave()
        Me.editClave81443_1 = New usrTxtEditClave()
        Me.editClave81425_4 = New usrTxtEditClave()
        Me.editClave81425_3 = New usrTxtEditClave()
        Me.editClave81425_2 = New usrTxtEditClave()
        Me.editClave81430_1 = New usrTxtEditClave()
        Me.editClave81429_1 = New usrTxtEditClave()
        Me.editClave81428_1 = New usrTxtEditClave()
        Me.editClave81427_1 = New usrTxtEditClave()
        Me.editClave81426_1 = New usrTxtEditClave()
        Me.editClave81425_1 = New usrTxtEditClave()
        Me.editClave81431_1 = New usrTxtEditClave()
        Me.editClave81432_1 = New usrTxtEditClave()
        Me.editClave81433_1 = New usrTxtEditClave()
        Me.editClave81434_1 = New usrTxtEditClave()
        Me.editClave81435_1 = New usrTxtEditClave()
        Me.editClave81436_1 = New usrTxtEditClave()
        Me.editClave81437_1 = New usrTxtEditClave()
        Me.pnlExplicacion.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.pnlClaves.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelEjercicio.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExplicacion
        '
        Me.pnlExplicacion.Controls.Add(Me.Label5)
        Me.pnlExplicacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExplicacion.Location = New System.Drawing.Point(0, 0)
        Me.pnlExplicacion.Name = "pnlExplicacion"
        Me.pnlExplicacion.Size = New System.Drawing.Size(984, 29)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(686, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Ingresos y gastos de operaciones interrumpidas"",  teniendo en cuenta la naturaleza de la partida de procedencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 620)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(984, 41)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(896, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Menor
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(802, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 50
        Me.btnAceptar.TabStop = False
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'Label30
        '
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label30.Location = New System.Drawing.Point(445, 541)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 24)
        Me.Label30.TabIndex = 62
        Me.Label30.Text = "81437"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label29.Location = New System.Drawing.Point(445, 514)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(43, 24)
        Me.Label29.TabIndex = 61
        Me.Label29.Text = "81436"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label28.Location = New System.Drawing.Point(445, 487)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(43, 24)
        Me.Label28.TabIndex = 60
        Me.Label28.Text = "81435"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label27.Location = New System.Drawing.Point(445, 460)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(43, 24)
        Me.Label27.TabIndex = 59
        Me.Label27.Text = "81434"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label26.Location = New System.Drawing.Point(445, 433)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(43, 24)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "81433"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label25.Location = New System.Drawing.Point(445, 379)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(43, 24)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "81432"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label11.Location = New System.Drawing.Point(445, 352)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 24)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "81431"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label24.Location = New System.Drawing.Point(3, 541)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(436, 24)
        Me.Label24.TabIndex = 50
        Me.Label24.Text = "13. Impuesto sobre beneficios (+/-)  ............................................................."
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label23.Location = New System.Drawing.Point(3, 514)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(436, 24)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "12. Resto de resultados (+/-)  ...................................................................."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label20.Location = New System.Drawing.Point(3, 487)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(436, 24)
        Me.Label20.TabIndex = 48
        Me.Label20.Text = "11. Deterioro y resultado por enajenaciones de instrumentos financieros (+/-)  .........."
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label19.Location = New System.Drawing.Point(3, 460)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(436, 24)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "10. Variación del valor razonable de instrumentos financieros (+/-)  ........................"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label16.Location = New System.Drawing.Point(3, 433)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(436, 24)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "9. Gastos financieros (-)  ..........................................................................."
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label15.Location = New System.Drawing.Point(3, 379)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(436, 24)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "8. Ingresos financieros (+)  ........................................................................"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label12.Location = New System.Drawing.Point(3, 352)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(436, 24)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "7. Deterioro y resultados por enajenaciones del inmovilizado (+/-)  .........................."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(436, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Importe neto de la cifra de negocios (+) ......................................................."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(436, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "INGRESOS Y GASTOS PROCEDENTES DE OPERACIONES INTERRUMPIDAS"
        '
        'lblTrimestre1
        '
        Me.lblTrimestre1.AutoSize = True
        Me.lblTrimestre1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTrimestre1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrimestre1.Location = New System.Drawing.Point(494, 0)
        Me.lblTrimestre1.Name = "lblTrimestre1"
        Me.lblTrimestre1.Size = New System.Drawing.Size(117, 13)
        Me.lblTrimestre1.TabIndex = 4
        Me.lblTrimestre1.Text = "I"
        Me.lblTrimestre1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTrimestre2
        '
        Me.lblTrimestre2.AutoSize = True
        Me.lblTrimestre2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTrimestre2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrimestre2.Location = New System.Drawing.Point(617, 0)
        Me.lblTrimestre2.Name = "lblTrimestre2"
        Me.lblTrimestre2.Size = New System.Drawing.Size(117, 13)
        Me.lblTrimestre2.TabIndex = 5
        Me.lblTrimestre2.Text = "I a II"
        Me.lblTrimestre2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(445, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "81425"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(436, 36)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Aprovisionamientos (+/-) ........................................................................" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "        De los cuales Compras de mercaderías, materias primas y otros aprovisionamientos "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 244)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(436, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "3. Resto de ingresos de explotación (+) .........................................................."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Location = New System.Drawing.Point(445, 244)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "81427"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 271)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(436, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "4. Gastos de personal (-) ............................................................................"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(445, 271)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "81428"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label21.Location = New System.Drawing.Point(3, 298)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(436, 24)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "5. Resto de gastos de explotación (+/-)  ........................................................."
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label22.Location = New System.Drawing.Point(445, 298)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(43, 24)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "81429"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label7.Location = New System.Drawing.Point(3, 325)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(436, 24)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "6. Amortización del inmovilizado (-)  ..............................................................."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.Location = New System.Drawing.Point(445, 325)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 24)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "81430"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlClaves
        '
        Me.pnlClaves.BackColor = System.Drawing.Color.White
        Me.pnlClaves.ColumnCount = 6
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.pnlClaves.Controls.Add(Me.editClave81437_4, 5, 20)
        Me.pnlClaves.Controls.Add(Me.editClave81437_3, 4, 20)
        Me.pnlClaves.Controls.Add(Me.editClave81437_2, 3, 20)
        Me.pnlClaves.Controls.Add(Me.editClave81436_4, 5, 19)
        Me.pnlClaves.Controls.Add(Me.editClave81436_3, 4, 19)
        Me.pnlClaves.Controls.Add(Me.editClave81436_2, 3, 19)
        Me.pnlClaves.Controls.Add(Me.editClave81435_4, 5, 18)
        Me.pnlClaves.Controls.Add(Me.editClave81435_3, 4, 18)
        Me.pnlClaves.Controls.Add(Me.editClave81435_2, 3, 18)
        Me.pnlClaves.Controls.Add(Me.editClave81434_4, 5, 17)
        Me.pnlClaves.Controls.Add(Me.editClave81434_3, 4, 17)
        Me.pnlClaves.Controls.Add(Me.editClave81434_2, 3, 17)
        Me.pnlClaves.Controls.Add(Me.editClave81433_4, 5, 16)
        Me.pnlClaves.Controls.Add(Me.editClave81433_3, 4, 16)
        Me.pnlClaves.Controls.Add(Me.editClave81433_2, 3, 16)
        Me.pnlClaves.Controls.Add(Me.editClave81449_4, 5, 15)
        Me.pnlClaves.Controls.Add(Me.editClave81449_3, 4, 15)
        Me.pnlClaves.Controls.Add(Me.editClave81449_2, 3, 15)
        Me.pnlClaves.Controls.Add(Me.editClave81432_4, 5, 14)
        Me.pnlClaves.Controls.Add(Me.editClave81432_3, 4, 14)
        Me.pnlClaves.Controls.Add(Me.editClave81432_2, 3, 14)
        Me.pnlClaves.Controls.Add(Me.editClave81431_4, 5, 13)
        Me.pnlClaves.Controls.Add(Me.editClave81431_3, 4, 13)
        Me.pnlClaves.Controls.Add(Me.editClave81431_2, 3, 13)
        Me.pnlClaves.Controls.Add(Me.editClave81430_4, 5, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81430_3, 4, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81430_2, 3, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81429_4, 5, 11)
        Me.pnlClaves.Controls.Add(Me.editClave81429_3, 4, 11)
        Me.pnlClaves.Controls.Add(Me.editClave81429_2, 3, 11)
        Me.pnlClaves.Controls.Add(Me.editClave81428_4, 5, 10)
        Me.pnlClaves.Controls.Add(Me.editClave81428_3, 4, 10)
        Me.pnlClaves.Controls.Add(Me.editClave81428_2, 3, 10)
        Me.pnlClaves.Controls.Add(Me.editClave81449_1, 2, 15)
        Me.pnlClaves.Controls.Add(Me.editClave81426_4, 5, 5)
        Me.pnlClaves.Controls.Add(Me.editClave81426_3, 4, 5)
        Me.pnlClaves.Controls.Add(Me.editClave81426_2, 3, 5)
        Me.pnlClaves.Controls.Add(Me.editClave81427_4, 5, 9)
        Me.pnlClaves.Controls.Add(Me.editClave81427_3, 4, 9)
        Me.pnlClaves.Controls.Add(Me.editClave81427_2, 3, 9)
        Me.pnlClaves.Controls.Add(Me.Label43, 1, 15)
        Me.pnlClaves.Controls.Add(Me.Label42, 0, 15)
        Me.pnlClaves.Controls.Add(Me.editClave81448_4, 5, 8)
        Me.pnlClaves.Controls.Add(Me.editClave81448_3, 4, 8)
        Me.pnlClaves.Controls.Add(Me.editClave81448_2, 3, 8)
        Me.pnlClaves.Controls.Add(Me.editClave81447_4, 5, 7)
        Me.pnlClaves.Controls.Add(Me.editClave81447_3, 4, 7)
        Me.pnlClaves.Controls.Add(Me.editClave81447_2, 3, 7)
        Me.pnlClaves.Controls.Add(Me.editClave81448_1, 2, 8)
        Me.pnlClaves.Controls.Add(Me.editClave81447_1, 2, 7)
        Me.pnlClaves.Controls.Add(Me.editClave81446_1, 2, 6)
        Me.pnlClaves.Controls.Add(Me.editClave81446_2, 3, 6)
        Me.pnlClaves.Controls.Add(Me.editClave81446_3, 4, 6)
        Me.pnlClaves.Controls.Add(Me.editClave81446_4, 5, 6)
        Me.pnlClaves.Controls.Add(Me.Label41, 1, 8)
        Me.pnlClaves.Controls.Add(Me.Label40, 1, 7)
        Me.pnlClaves.Controls.Add(Me.Label39, 1, 6)
        Me.pnlClaves.Controls.Add(Me.Label38, 0, 8)
        Me.pnlClaves.Controls.Add(Me.Label37, 0, 7)
        Me.pnlClaves.Controls.Add(Me.Label36, 0, 6)
        Me.pnlClaves.Controls.Add(Me.editClave81445_4, 5, 4)
        Me.pnlClaves.Controls.Add(Me.editClave81445_3, 4, 4)
        Me.pnlClaves.Controls.Add(Me.editClave81445_2, 3, 4)
        Me.pnlClaves.Controls.Add(Me.editClave81444_4, 5, 3)
        Me.pnlClaves.Controls.Add(Me.editClave81444_3, 4, 3)
        Me.pnlClaves.Controls.Add(Me.editClave81444_2, 3, 3)
        Me.pnlClaves.Controls.Add(Me.editClave81445_1, 2, 4)
        Me.pnlClaves.Controls.Add(Me.editClave81444_1, 2, 3)
        Me.pnlClaves.Controls.Add(Me.Label35, 1, 4)
        Me.pnlClaves.Controls.Add(Me.Label34, 1, 3)
        Me.pnlClaves.Controls.Add(Me.Label33, 0, 4)
        Me.pnlClaves.Controls.Add(Me.Label32, 0, 3)
        Me.pnlClaves.Controls.Add(Me.editClave81443_4, 5, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81443_3, 4, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81443_2, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81443_1, 2, 2)
        Me.pnlClaves.Controls.Add(Me.Label4, 1, 2)
        Me.pnlClaves.Controls.Add(Me.Label3, 0, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81425_4, 5, 1)
        Me.pnlClaves.Controls.Add(Me.editClave81425_3, 4, 1)
        Me.pnlClaves.Controls.Add(Me.editClave81425_2, 3, 1)
        Me.pnlClaves.Controls.Add(Me.lblTrimestre4, 5, 0)
        Me.pnlClaves.Controls.Add(Me.lblTrimestre3, 4, 0)
        Me.pnlClaves.Controls.Add(Me.Label8, 1, 12)
        Me.pnlClaves.Controls.Add(Me.Label7, 0, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81430_1, 2, 12)
        Me.pnlClaves.Controls.Add(Me.editClave81429_1, 2, 11)
        Me.pnlClaves.Controls.Add(Me.editClave81428_1, 2, 10)
        Me.pnlClaves.Controls.Add(Me.editClave81427_1, 2, 9)
        Me.pnlClaves.Controls.Add(Me.editClave81426_1, 2, 5)
        Me.pnlClaves.Controls.Add(Me.Label22, 1, 11)
        Me.pnlClaves.Controls.Add(Me.Label21, 0, 11)
        Me.pnlClaves.Controls.Add(Me.Label18, 1, 10)
        Me.pnlClaves.Controls.Add(Me.Label17, 0, 10)
        Me.pnlClaves.Controls.Add(Me.Label14, 1, 9)
        Me.pnlClaves.Controls.Add(Me.Label13, 0, 9)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 5)
        Me.pnlClaves.Controls.Add(Me.lblTrimestre2, 3, 0)
        Me.pnlClaves.Controls.Add(Me.lblTrimestre1, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 0)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Controls.Add(Me.editClave81425_1, 2, 1)
        Me.pnlClaves.Controls.Add(Me.Label12, 0, 13)
        Me.pnlClaves.Controls.Add(Me.Label15, 0, 14)
        Me.pnlClaves.Controls.Add(Me.Label16, 0, 16)
        Me.pnlClaves.Controls.Add(Me.Label19, 0, 17)
        Me.pnlClaves.Controls.Add(Me.Label20, 0, 18)
        Me.pnlClaves.Controls.Add(Me.Label23, 0, 19)
        Me.pnlClaves.Controls.Add(Me.Label24, 0, 20)
        Me.pnlClaves.Controls.Add(Me.editClave81431_1, 2, 13)
        Me.pnlClaves.Controls.Add(Me.editClave81432_1, 2, 14)
        Me.pnlClaves.Controls.Add(Me.editClave81433_1, 2, 16)
        Me.pnlClaves.Controls.Add(Me.editClave81434_1, 2, 17)
        Me.pnlClaves.Controls.Add(Me.editClave81435_1, 2, 18)
        Me.pnlClaves.Controls.Add(Me.editClave81436_1, 2, 19)
        Me.pnlClaves.Controls.Add(Me.editClave81437_1, 2, 20)
        Me.pnlClaves.Controls.Add(Me.Label11, 1, 13)
        Me.pnlClaves.Controls.Add(Me.Label25, 1, 14)
        Me.pnlClaves.Controls.Add(Me.Label26, 1, 16)
        Me.pnlClaves.Controls.Add(Me.Label27, 1, 17)
        Me.pnlClaves.Controls.Add(Me.Label28, 1, 18)
        Me.pnlClaves.Controls.Add(Me.Label29, 1, 19)
        Me.pnlClaves.Controls.Add(Me.Label30, 1, 20)
        Me.pnlClaves.Controls.Add(Me.Panel1, 1, 5)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 53)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 21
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
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlClaves.Size = New System.Drawing.Size(984, 564)
        Me.pnlClaves.TabIndex = 5
        '
        'Label43
        '
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label43.Location = New System.Drawing.Point(445, 406)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(43, 24)
        Me.Label43.TabIndex = 105
        Me.Label43.Text = "81449"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label42.Location = New System.Drawing.Point(3, 406)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(436, 24)
        Me.Label42.TabIndex = 104
        Me.Label42.Text = "        De los cuales dividendos"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label41.Location = New System.Drawing.Point(445, 217)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(43, 24)
        Me.Label41.TabIndex = 93
        Me.Label41.Text = "81448"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label40.Location = New System.Drawing.Point(445, 190)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(43, 24)
        Me.Label40.TabIndex = 92
        Me.Label40.Text = "81447"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label39.Location = New System.Drawing.Point(445, 163)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(43, 24)
        Me.Label39.TabIndex = 91
        Me.Label39.Text = "81446"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label38.Location = New System.Drawing.Point(3, 217)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(436, 24)
        Me.Label38.TabIndex = 90
        Me.Label38.Text = "        c) Por operaciones en terceros países"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label37.Location = New System.Drawing.Point(3, 190)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(436, 24)
        Me.Label37.TabIndex = 89
        Me.Label37.Text = "        b) Por operaciones en otros países  de la Unión Europea"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label36.Location = New System.Drawing.Point(3, 163)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(436, 24)
        Me.Label36.TabIndex = 88
        Me.Label36.Text = "        a) Por operaciones en España"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label35.Location = New System.Drawing.Point(445, 97)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 24)
        Me.Label35.TabIndex = 77
        Me.Label35.Text = "81445"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label34.Location = New System.Drawing.Point(445, 70)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(43, 24)
        Me.Label34.TabIndex = 76
        Me.Label34.Text = "81444"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label33.Location = New System.Drawing.Point(3, 97)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(436, 24)
        Me.Label33.TabIndex = 75
        Me.Label33.Text = "        c) Por operaciones en terceros países"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label32.Location = New System.Drawing.Point(3, 70)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(436, 24)
        Me.Label32.TabIndex = 74
        Me.Label32.Text = "        b) Por operaciones en otros países  de la Unión Europea"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.Location = New System.Drawing.Point(445, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 24)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "81443"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(3, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(436, 24)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "        a) Por operaciones en España"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrimestre4
        '
        Me.lblTrimestre4.AutoSize = True
        Me.lblTrimestre4.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTrimestre4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrimestre4.Location = New System.Drawing.Point(863, 0)
        Me.lblTrimestre4.Name = "lblTrimestre4"
        Me.lblTrimestre4.Size = New System.Drawing.Size(118, 13)
        Me.lblTrimestre4.TabIndex = 64
        Me.lblTrimestre4.Text = "I a IV"
        Me.lblTrimestre4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTrimestre3
        '
        Me.lblTrimestre3.AutoSize = True
        Me.lblTrimestre3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTrimestre3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrimestre3.Location = New System.Drawing.Point(740, 0)
        Me.lblTrimestre3.Name = "lblTrimestre3"
        Me.lblTrimestre3.Size = New System.Drawing.Size(117, 13)
        Me.lblTrimestre3.TabIndex = 63
        Me.lblTrimestre3.Text = "I a III"
        Me.lblTrimestre3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(445, 124)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(43, 33)
        Me.Panel1.TabIndex = 87
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 23)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "81426"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panelEjercicio
        '
        Me.panelEjercicio.Controls.Add(Me.lblEjercicio)
        Me.panelEjercicio.Controls.Add(Me.Label31)
        Me.panelEjercicio.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelEjercicio.Location = New System.Drawing.Point(0, 29)
        Me.panelEjercicio.Name = "panelEjercicio"
        Me.panelEjercicio.Size = New System.Drawing.Size(984, 24)
        Me.panelEjercicio.TabIndex = 6
        '
        'lblEjercicio
        '
        Me.lblEjercicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEjercicio.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicio.Location = New System.Drawing.Point(506, 0)
        Me.lblEjercicio.Name = "lblEjercicio"
        Me.lblEjercicio.Size = New System.Drawing.Size(478, 24)
        Me.lblEjercicio.TabIndex = 1
        Me.lblEjercicio.Text = "Trimestres de 2013"
        Me.lblEjercicio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Location = New System.Drawing.Point(0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(506, 24)
        Me.Label31.TabIndex = 0
        '
        'editClave81437_4
        '
        Me.editClave81437_4.Clave = "C81437"
        Me.editClave81437_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81437_4.Location = New System.Drawing.Point(863, 541)
        Me.editClave81437_4.MostrarErrorProvider = False
        Me.editClave81437_4.MostrarMarcaObligatorio = False
        Me.editClave81437_4.MostrarTitulo = False
        Me.editClave81437_4.Name = "editClave81437_4"
        Me.editClave81437_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81437_4.TabIndex = 159
        '
        'editClave81437_3
        '
        Me.editClave81437_3.Clave = "C81437"
        Me.editClave81437_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81437_3.Location = New System.Drawing.Point(740, 541)
        Me.editClave81437_3.MostrarErrorProvider = False
        Me.editClave81437_3.MostrarMarcaObligatorio = False
        Me.editClave81437_3.MostrarTitulo = False
        Me.editClave81437_3.Name = "editClave81437_3"
        Me.editClave81437_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81437_3.TabIndex = 139
        '
        'editClave81437_2
        '
        Me.editClave81437_2.Clave = "C81437"
        Me.editClave81437_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81437_2.Location = New System.Drawing.Point(617, 541)
        Me.editClave81437_2.MostrarErrorProvider = False
        Me.editClave81437_2.MostrarMarcaObligatorio = False
        Me.editClave81437_2.MostrarTitulo = False
        Me.editClave81437_2.Name = "editClave81437_2"
        Me.editClave81437_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81437_2.TabIndex = 119
        '
        'editClave81436_4
        '
        Me.editClave81436_4.Clave = "C81436"
        Me.editClave81436_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81436_4.Location = New System.Drawing.Point(863, 514)
        Me.editClave81436_4.MostrarErrorProvider = False
        Me.editClave81436_4.MostrarMarcaObligatorio = False
        Me.editClave81436_4.MostrarTitulo = False
        Me.editClave81436_4.Name = "editClave81436_4"
        Me.editClave81436_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81436_4.TabIndex = 158
        '
        'editClave81436_3
        '
        Me.editClave81436_3.Clave = "C81436"
        Me.editClave81436_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81436_3.Location = New System.Drawing.Point(740, 514)
        Me.editClave81436_3.MostrarErrorProvider = False
        Me.editClave81436_3.MostrarMarcaObligatorio = False
        Me.editClave81436_3.MostrarTitulo = False
        Me.editClave81436_3.Name = "editClave81436_3"
        Me.editClave81436_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81436_3.TabIndex = 138
        '
        'editClave81436_2
        '
        Me.editClave81436_2.Clave = "C81436"
        Me.editClave81436_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81436_2.Location = New System.Drawing.Point(617, 514)
        Me.editClave81436_2.MostrarErrorProvider = False
        Me.editClave81436_2.MostrarMarcaObligatorio = False
        Me.editClave81436_2.MostrarTitulo = False
        Me.editClave81436_2.Name = "editClave81436_2"
        Me.editClave81436_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81436_2.TabIndex = 118
        '
        'editClave81435_4
        '
        Me.editClave81435_4.Clave = "C81435"
        Me.editClave81435_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81435_4.Location = New System.Drawing.Point(863, 487)
        Me.editClave81435_4.MostrarErrorProvider = False
        Me.editClave81435_4.MostrarMarcaObligatorio = False
        Me.editClave81435_4.MostrarTitulo = False
        Me.editClave81435_4.Name = "editClave81435_4"
        Me.editClave81435_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81435_4.TabIndex = 157
        '
        'editClave81435_3
        '
        Me.editClave81435_3.Clave = "C81435"
        Me.editClave81435_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81435_3.Location = New System.Drawing.Point(740, 487)
        Me.editClave81435_3.MostrarErrorProvider = False
        Me.editClave81435_3.MostrarMarcaObligatorio = False
        Me.editClave81435_3.MostrarTitulo = False
        Me.editClave81435_3.Name = "editClave81435_3"
        Me.editClave81435_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81435_3.TabIndex = 137
        '
        'editClave81435_2
        '
        Me.editClave81435_2.Clave = "C81435"
        Me.editClave81435_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81435_2.Location = New System.Drawing.Point(617, 487)
        Me.editClave81435_2.MostrarErrorProvider = False
        Me.editClave81435_2.MostrarMarcaObligatorio = False
        Me.editClave81435_2.MostrarTitulo = False
        Me.editClave81435_2.Name = "editClave81435_2"
        Me.editClave81435_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81435_2.TabIndex = 117
        '
        'editClave81434_4
        '
        Me.editClave81434_4.Clave = "C81434"
        Me.editClave81434_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81434_4.Location = New System.Drawing.Point(863, 460)
        Me.editClave81434_4.MostrarErrorProvider = False
        Me.editClave81434_4.MostrarMarcaObligatorio = False
        Me.editClave81434_4.MostrarTitulo = False
        Me.editClave81434_4.Name = "editClave81434_4"
        Me.editClave81434_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81434_4.TabIndex = 156
        '
        'editClave81434_3
        '
        Me.editClave81434_3.Clave = "C81434"
        Me.editClave81434_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81434_3.Location = New System.Drawing.Point(740, 460)
        Me.editClave81434_3.MostrarErrorProvider = False
        Me.editClave81434_3.MostrarMarcaObligatorio = False
        Me.editClave81434_3.MostrarTitulo = False
        Me.editClave81434_3.Name = "editClave81434_3"
        Me.editClave81434_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81434_3.TabIndex = 136
        '
        'editClave81434_2
        '
        Me.editClave81434_2.Clave = "C81434"
        Me.editClave81434_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81434_2.Location = New System.Drawing.Point(617, 460)
        Me.editClave81434_2.MostrarErrorProvider = False
        Me.editClave81434_2.MostrarMarcaObligatorio = False
        Me.editClave81434_2.MostrarTitulo = False
        Me.editClave81434_2.Name = "editClave81434_2"
        Me.editClave81434_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81434_2.TabIndex = 116
        '
        'editClave81433_4
        '
        Me.editClave81433_4.Clave = "C81433"
        Me.editClave81433_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81433_4.Location = New System.Drawing.Point(863, 433)
        Me.editClave81433_4.MostrarErrorProvider = False
        Me.editClave81433_4.MostrarMarcaObligatorio = False
        Me.editClave81433_4.MostrarTitulo = False
        Me.editClave81433_4.Name = "editClave81433_4"
        Me.editClave81433_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81433_4.TabIndex = 155
        '
        'editClave81433_3
        '
        Me.editClave81433_3.Clave = "C81433"
        Me.editClave81433_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81433_3.Location = New System.Drawing.Point(740, 433)
        Me.editClave81433_3.MostrarErrorProvider = False
        Me.editClave81433_3.MostrarMarcaObligatorio = False
        Me.editClave81433_3.MostrarTitulo = False
        Me.editClave81433_3.Name = "editClave81433_3"
        Me.editClave81433_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81433_3.TabIndex = 135
        '
        'editClave81433_2
        '
        Me.editClave81433_2.Clave = "C81433"
        Me.editClave81433_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81433_2.Location = New System.Drawing.Point(617, 433)
        Me.editClave81433_2.MostrarErrorProvider = False
        Me.editClave81433_2.MostrarMarcaObligatorio = False
        Me.editClave81433_2.MostrarTitulo = False
        Me.editClave81433_2.Name = "editClave81433_2"
        Me.editClave81433_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81433_2.TabIndex = 115
        '
        'editClave81449_4
        '
        Me.editClave81449_4.Clave = "C81449"
        Me.editClave81449_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81449_4.Location = New System.Drawing.Point(863, 406)
        Me.editClave81449_4.MostrarErrorProvider = False
        Me.editClave81449_4.MostrarMarcaObligatorio = False
        Me.editClave81449_4.MostrarTitulo = False
        Me.editClave81449_4.Name = "editClave81449_4"
        Me.editClave81449_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81449_4.TabIndex = 154
        '
        'editClave81449_3
        '
        Me.editClave81449_3.Clave = "C81449"
        Me.editClave81449_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81449_3.Location = New System.Drawing.Point(740, 406)
        Me.editClave81449_3.MostrarErrorProvider = False
        Me.editClave81449_3.MostrarMarcaObligatorio = False
        Me.editClave81449_3.MostrarTitulo = False
        Me.editClave81449_3.Name = "editClave81449_3"
        Me.editClave81449_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81449_3.TabIndex = 134
        '
        'editClave81449_2
        '
        Me.editClave81449_2.Clave = "C81449"
        Me.editClave81449_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81449_2.Location = New System.Drawing.Point(617, 406)
        Me.editClave81449_2.MostrarErrorProvider = False
        Me.editClave81449_2.MostrarMarcaObligatorio = False
        Me.editClave81449_2.MostrarTitulo = False
        Me.editClave81449_2.Name = "editClave81449_2"
        Me.editClave81449_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81449_2.TabIndex = 114
        '
        'editClave81432_4
        '
        Me.editClave81432_4.Clave = "C81432"
        Me.editClave81432_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81432_4.Location = New System.Drawing.Point(863, 379)
        Me.editClave81432_4.MostrarErrorProvider = False
        Me.editClave81432_4.MostrarMarcaObligatorio = False
        Me.editClave81432_4.MostrarTitulo = False
        Me.editClave81432_4.Name = "editClave81432_4"
        Me.editClave81432_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81432_4.TabIndex = 153
        '
        'editClave81432_3
        '
        Me.editClave81432_3.Clave = "C81432"
        Me.editClave81432_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81432_3.Location = New System.Drawing.Point(740, 379)
        Me.editClave81432_3.MostrarErrorProvider = False
        Me.editClave81432_3.MostrarMarcaObligatorio = False
        Me.editClave81432_3.MostrarTitulo = False
        Me.editClave81432_3.Name = "editClave81432_3"
        Me.editClave81432_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81432_3.TabIndex = 133
        '
        'editClave81432_2
        '
        Me.editClave81432_2.Clave = "C81432"
        Me.editClave81432_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81432_2.Location = New System.Drawing.Point(617, 379)
        Me.editClave81432_2.MostrarErrorProvider = False
        Me.editClave81432_2.MostrarMarcaObligatorio = False
        Me.editClave81432_2.MostrarTitulo = False
        Me.editClave81432_2.Name = "editClave81432_2"
        Me.editClave81432_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81432_2.TabIndex = 113
        '
        'editClave81431_4
        '
        Me.editClave81431_4.Clave = "C81431"
        Me.editClave81431_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81431_4.Location = New System.Drawing.Point(863, 352)
        Me.editClave81431_4.MostrarErrorProvider = False
        Me.editClave81431_4.MostrarMarcaObligatorio = False
        Me.editClave81431_4.MostrarTitulo = False
        Me.editClave81431_4.Name = "editClave81431_4"
        Me.editClave81431_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81431_4.TabIndex = 152
        '
        'editClave81431_3
        '
        Me.editClave81431_3.Clave = "C81431"
        Me.editClave81431_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81431_3.Location = New System.Drawing.Point(740, 352)
        Me.editClave81431_3.MostrarErrorProvider = False
        Me.editClave81431_3.MostrarMarcaObligatorio = False
        Me.editClave81431_3.MostrarTitulo = False
        Me.editClave81431_3.Name = "editClave81431_3"
        Me.editClave81431_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81431_3.TabIndex = 132
        '
        'editClave81431_2
        '
        Me.editClave81431_2.Clave = "C81431"
        Me.editClave81431_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81431_2.Location = New System.Drawing.Point(617, 352)
        Me.editClave81431_2.MostrarErrorProvider = False
        Me.editClave81431_2.MostrarMarcaObligatorio = False
        Me.editClave81431_2.MostrarTitulo = False
        Me.editClave81431_2.Name = "editClave81431_2"
        Me.editClave81431_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81431_2.TabIndex = 112
        '
        'editClave81430_4
        '
        Me.editClave81430_4.Clave = "C81430"
        Me.editClave81430_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81430_4.Location = New System.Drawing.Point(863, 325)
        Me.editClave81430_4.MostrarErrorProvider = False
        Me.editClave81430_4.MostrarMarcaObligatorio = False
        Me.editClave81430_4.MostrarTitulo = False
        Me.editClave81430_4.Name = "editClave81430_4"
        Me.editClave81430_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81430_4.TabIndex = 151
        '
        'editClave81430_3
        '
        Me.editClave81430_3.Clave = "C81430"
        Me.editClave81430_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81430_3.Location = New System.Drawing.Point(740, 325)
        Me.editClave81430_3.MostrarErrorProvider = False
        Me.editClave81430_3.MostrarMarcaObligatorio = False
        Me.editClave81430_3.MostrarTitulo = False
        Me.editClave81430_3.Name = "editClave81430_3"
        Me.editClave81430_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81430_3.TabIndex = 131
        '
        'editClave81430_2
        '
        Me.editClave81430_2.Clave = "C81430"
        Me.editClave81430_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81430_2.Location = New System.Drawing.Point(617, 325)
        Me.editClave81430_2.MostrarErrorProvider = False
        Me.editClave81430_2.MostrarMarcaObligatorio = False
        Me.editClave81430_2.MostrarTitulo = False
        Me.editClave81430_2.Name = "editClave81430_2"
        Me.editClave81430_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81430_2.TabIndex = 111
        '
        'editClave81429_4
        '
        Me.editClave81429_4.Clave = "C81429"
        Me.editClave81429_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81429_4.Location = New System.Drawing.Point(863, 298)
        Me.editClave81429_4.MostrarErrorProvider = False
        Me.editClave81429_4.MostrarMarcaObligatorio = False
        Me.editClave81429_4.MostrarTitulo = False
        Me.editClave81429_4.Name = "editClave81429_4"
        Me.editClave81429_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81429_4.TabIndex = 150
        '
        'editClave81429_3
        '
        Me.editClave81429_3.Clave = "C81429"
        Me.editClave81429_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81429_3.Location = New System.Drawing.Point(740, 298)
        Me.editClave81429_3.MostrarErrorProvider = False
        Me.editClave81429_3.MostrarMarcaObligatorio = False
        Me.editClave81429_3.MostrarTitulo = False
        Me.editClave81429_3.Name = "editClave81429_3"
        Me.editClave81429_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81429_3.TabIndex = 130
        '
        'editClave81429_2
        '
        Me.editClave81429_2.Clave = "C81429"
        Me.editClave81429_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81429_2.Location = New System.Drawing.Point(617, 298)
        Me.editClave81429_2.MostrarErrorProvider = False
        Me.editClave81429_2.MostrarMarcaObligatorio = False
        Me.editClave81429_2.MostrarTitulo = False
        Me.editClave81429_2.Name = "editClave81429_2"
        Me.editClave81429_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81429_2.TabIndex = 110
        '
        'editClave81428_4
        '
        Me.editClave81428_4.Clave = "C81428"
        Me.editClave81428_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81428_4.Location = New System.Drawing.Point(863, 271)
        Me.editClave81428_4.MostrarErrorProvider = False
        Me.editClave81428_4.MostrarMarcaObligatorio = False
        Me.editClave81428_4.MostrarTitulo = False
        Me.editClave81428_4.Name = "editClave81428_4"
        Me.editClave81428_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81428_4.TabIndex = 149
        '
        'editClave81428_3
        '
        Me.editClave81428_3.Clave = "C81428"
        Me.editClave81428_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81428_3.Location = New System.Drawing.Point(740, 271)
        Me.editClave81428_3.MostrarErrorProvider = False
        Me.editClave81428_3.MostrarMarcaObligatorio = False
        Me.editClave81428_3.MostrarTitulo = False
        Me.editClave81428_3.Name = "editClave81428_3"
        Me.editClave81428_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81428_3.TabIndex = 129
        '
        'editClave81428_2
        '
        Me.editClave81428_2.Clave = "C81428"
        Me.editClave81428_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81428_2.Location = New System.Drawing.Point(617, 271)
        Me.editClave81428_2.MostrarErrorProvider = False
        Me.editClave81428_2.MostrarMarcaObligatorio = False
        Me.editClave81428_2.MostrarTitulo = False
        Me.editClave81428_2.Name = "editClave81428_2"
        Me.editClave81428_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81428_2.TabIndex = 109
        '
        'editClave81449_1
        '
        Me.editClave81449_1.Clave = "C81449"
        Me.editClave81449_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81449_1.Location = New System.Drawing.Point(494, 406)
        Me.editClave81449_1.MostrarErrorProvider = False
        Me.editClave81449_1.MostrarMarcaObligatorio = False
        Me.editClave81449_1.MostrarTitulo = False
        Me.editClave81449_1.Name = "editClave81449_1"
        Me.editClave81449_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81449_1.TabIndex = 83
        '
        'editClave81426_4
        '
        Me.editClave81426_4.Clave = "C81426"
        Me.editClave81426_4.Dock = System.Windows.Forms.DockStyle.Top
        Me.editClave81426_4.Location = New System.Drawing.Point(863, 124)
        Me.editClave81426_4.MostrarErrorProvider = False
        Me.editClave81426_4.MostrarMarcaObligatorio = False
        Me.editClave81426_4.MostrarTitulo = False
        Me.editClave81426_4.Name = "editClave81426_4"
        Me.editClave81426_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81426_4.TabIndex = 144
        '
        'editClave81426_3
        '
        Me.editClave81426_3.Clave = "C81426"
        Me.editClave81426_3.Dock = System.Windows.Forms.DockStyle.Top
        Me.editClave81426_3.Location = New System.Drawing.Point(740, 124)
        Me.editClave81426_3.MostrarErrorProvider = False
        Me.editClave81426_3.MostrarMarcaObligatorio = False
        Me.editClave81426_3.MostrarTitulo = False
        Me.editClave81426_3.Name = "editClave81426_3"
        Me.editClave81426_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81426_3.TabIndex = 124
        '
        'editClave81426_2
        '
        Me.editClave81426_2.Clave = "C81426"
        Me.editClave81426_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.editClave81426_2.Location = New System.Drawing.Point(617, 124)
        Me.editClave81426_2.MostrarErrorProvider = False
        Me.editClave81426_2.MostrarMarcaObligatorio = False
        Me.editClave81426_2.MostrarTitulo = False
        Me.editClave81426_2.Name = "editClave81426_2"
        Me.editClave81426_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81426_2.TabIndex = 104
        '
        'editClave81427_4
        '
        Me.editClave81427_4.Clave = "C81427"
        Me.editClave81427_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81427_4.Location = New System.Drawing.Point(863, 244)
        Me.editClave81427_4.MostrarErrorProvider = False
        Me.editClave81427_4.MostrarMarcaObligatorio = False
        Me.editClave81427_4.MostrarTitulo = False
        Me.editClave81427_4.Name = "editClave81427_4"
        Me.editClave81427_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81427_4.TabIndex = 148
        '
        'editClave81427_3
        '
        Me.editClave81427_3.Clave = "C81427"
        Me.editClave81427_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81427_3.Location = New System.Drawing.Point(740, 244)
        Me.editClave81427_3.MostrarErrorProvider = False
        Me.editClave81427_3.MostrarMarcaObligatorio = False
        Me.editClave81427_3.MostrarTitulo = False
        Me.editClave81427_3.Name = "editClave81427_3"
        Me.editClave81427_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81427_3.TabIndex = 128
        '
        'editClave81427_2
        '
        Me.editClave81427_2.Clave = "C81427"
        Me.editClave81427_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81427_2.Location = New System.Drawing.Point(617, 244)
        Me.editClave81427_2.MostrarErrorProvider = False
        Me.editClave81427_2.MostrarMarcaObligatorio = False
        Me.editClave81427_2.MostrarTitulo = False
        Me.editClave81427_2.Name = "editClave81427_2"
        Me.editClave81427_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81427_2.TabIndex = 108
        '
        'editClave81448_4
        '
        Me.editClave81448_4.Clave = "C81448"
        Me.editClave81448_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81448_4.Location = New System.Drawing.Point(863, 217)
        Me.editClave81448_4.MostrarErrorProvider = False
        Me.editClave81448_4.MostrarMarcaObligatorio = False
        Me.editClave81448_4.MostrarTitulo = False
        Me.editClave81448_4.Name = "editClave81448_4"
        Me.editClave81448_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81448_4.TabIndex = 147
        '
        'editClave81448_3
        '
        Me.editClave81448_3.Clave = "C81448"
        Me.editClave81448_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81448_3.Location = New System.Drawing.Point(740, 217)
        Me.editClave81448_3.MostrarErrorProvider = False
        Me.editClave81448_3.MostrarMarcaObligatorio = False
        Me.editClave81448_3.MostrarTitulo = False
        Me.editClave81448_3.Name = "editClave81448_3"
        Me.editClave81448_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81448_3.TabIndex = 127
        '
        'editClave81448_2
        '
        Me.editClave81448_2.Clave = "C81448"
        Me.editClave81448_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81448_2.Location = New System.Drawing.Point(617, 217)
        Me.editClave81448_2.MostrarErrorProvider = False
        Me.editClave81448_2.MostrarMarcaObligatorio = False
        Me.editClave81448_2.MostrarTitulo = False
        Me.editClave81448_2.Name = "editClave81448_2"
        Me.editClave81448_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81448_2.TabIndex = 107
        '
        'editClave81447_4
        '
        Me.editClave81447_4.Clave = "C81447"
        Me.editClave81447_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81447_4.Location = New System.Drawing.Point(863, 190)
        Me.editClave81447_4.MostrarErrorProvider = False
        Me.editClave81447_4.MostrarMarcaObligatorio = False
        Me.editClave81447_4.MostrarTitulo = False
        Me.editClave81447_4.Name = "editClave81447_4"
        Me.editClave81447_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81447_4.TabIndex = 146
        '
        'editClave81447_3
        '
        Me.editClave81447_3.Clave = "C81447"
        Me.editClave81447_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81447_3.Location = New System.Drawing.Point(740, 190)
        Me.editClave81447_3.MostrarErrorProvider = False
        Me.editClave81447_3.MostrarMarcaObligatorio = False
        Me.editClave81447_3.MostrarTitulo = False
        Me.editClave81447_3.Name = "editClave81447_3"
        Me.editClave81447_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81447_3.TabIndex = 126
        '
        'editClave81447_2
        '
        Me.editClave81447_2.Clave = "C81447"
        Me.editClave81447_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81447_2.Location = New System.Drawing.Point(617, 190)
        Me.editClave81447_2.MostrarErrorProvider = False
        Me.editClave81447_2.MostrarMarcaObligatorio = False
        Me.editClave81447_2.MostrarTitulo = False
        Me.editClave81447_2.Name = "editClave81447_2"
        Me.editClave81447_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81447_2.TabIndex = 106
        '
        'editClave81448_1
        '
        Me.editClave81448_1.Clave = "C81448"
        Me.editClave81448_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81448_1.Location = New System.Drawing.Point(494, 217)
        Me.editClave81448_1.MostrarErrorProvider = False
        Me.editClave81448_1.MostrarMarcaObligatorio = False
        Me.editClave81448_1.MostrarTitulo = False
        Me.editClave81448_1.Name = "editClave81448_1"
        Me.editClave81448_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81448_1.TabIndex = 76
        '
        'editClave81447_1
        '
        Me.editClave81447_1.Clave = "C81447"
        Me.editClave81447_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81447_1.Location = New System.Drawing.Point(494, 190)
        Me.editClave81447_1.MostrarErrorProvider = False
        Me.editClave81447_1.MostrarMarcaObligatorio = False
        Me.editClave81447_1.MostrarTitulo = False
        Me.editClave81447_1.Name = "editClave81447_1"
        Me.editClave81447_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81447_1.TabIndex = 75
        '
        'editClave81446_1
        '
        Me.editClave81446_1.Clave = "C81446"
        Me.editClave81446_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81446_1.Location = New System.Drawing.Point(494, 163)
        Me.editClave81446_1.MostrarErrorProvider = False
        Me.editClave81446_1.MostrarMarcaObligatorio = False
        Me.editClave81446_1.MostrarTitulo = False
        Me.editClave81446_1.Name = "editClave81446_1"
        Me.editClave81446_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81446_1.TabIndex = 74
        '
        'editClave81446_2
        '
        Me.editClave81446_2.Clave = "C81446"
        Me.editClave81446_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81446_2.Location = New System.Drawing.Point(617, 163)
        Me.editClave81446_2.MostrarErrorProvider = False
        Me.editClave81446_2.MostrarMarcaObligatorio = False
        Me.editClave81446_2.MostrarTitulo = False
        Me.editClave81446_2.Name = "editClave81446_2"
        Me.editClave81446_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81446_2.TabIndex = 105
        '
        'editClave81446_3
        '
        Me.editClave81446_3.Clave = "C81446"
        Me.editClave81446_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81446_3.Location = New System.Drawing.Point(740, 163)
        Me.editClave81446_3.MostrarErrorProvider = False
        Me.editClave81446_3.MostrarMarcaObligatorio = False
        Me.editClave81446_3.MostrarTitulo = False
        Me.editClave81446_3.Name = "editClave81446_3"
        Me.editClave81446_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81446_3.TabIndex = 125
        '
        'editClave81446_4
        '
        Me.editClave81446_4.Clave = "C81446"
        Me.editClave81446_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81446_4.Location = New System.Drawing.Point(863, 163)
        Me.editClave81446_4.MostrarErrorProvider = False
        Me.editClave81446_4.MostrarMarcaObligatorio = False
        Me.editClave81446_4.MostrarTitulo = False
        Me.editClave81446_4.Name = "editClave81446_4"
        Me.editClave81446_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81446_4.TabIndex = 145
        '
        'editClave81445_4
        '
        Me.editClave81445_4.Clave = "C81445"
        Me.editClave81445_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81445_4.Location = New System.Drawing.Point(863, 97)
        Me.editClave81445_4.MostrarErrorProvider = False
        Me.editClave81445_4.MostrarMarcaObligatorio = False
        Me.editClave81445_4.MostrarTitulo = False
        Me.editClave81445_4.Name = "editClave81445_4"
        Me.editClave81445_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81445_4.TabIndex = 143
        '
        'editClave81445_3
        '
        Me.editClave81445_3.Clave = "C81445"
        Me.editClave81445_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81445_3.Location = New System.Drawing.Point(740, 97)
        Me.editClave81445_3.MostrarErrorProvider = False
        Me.editClave81445_3.MostrarMarcaObligatorio = False
        Me.editClave81445_3.MostrarTitulo = False
        Me.editClave81445_3.Name = "editClave81445_3"
        Me.editClave81445_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81445_3.TabIndex = 123
        '
        'editClave81445_2
        '
        Me.editClave81445_2.Clave = "C81445"
        Me.editClave81445_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81445_2.Location = New System.Drawing.Point(617, 97)
        Me.editClave81445_2.MostrarErrorProvider = False
        Me.editClave81445_2.MostrarMarcaObligatorio = False
        Me.editClave81445_2.MostrarTitulo = False
        Me.editClave81445_2.Name = "editClave81445_2"
        Me.editClave81445_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81445_2.TabIndex = 103
        '
        'editClave81444_4
        '
        Me.editClave81444_4.Clave = "C81444"
        Me.editClave81444_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81444_4.Location = New System.Drawing.Point(863, 70)
        Me.editClave81444_4.MostrarErrorProvider = False
        Me.editClave81444_4.MostrarMarcaObligatorio = False
        Me.editClave81444_4.MostrarTitulo = False
        Me.editClave81444_4.Name = "editClave81444_4"
        Me.editClave81444_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81444_4.TabIndex = 142
        '
        'editClave81444_3
        '
        Me.editClave81444_3.Clave = "C81444"
        Me.editClave81444_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81444_3.Location = New System.Drawing.Point(740, 70)
        Me.editClave81444_3.MostrarErrorProvider = False
        Me.editClave81444_3.MostrarMarcaObligatorio = False
        Me.editClave81444_3.MostrarTitulo = False
        Me.editClave81444_3.Name = "editClave81444_3"
        Me.editClave81444_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81444_3.TabIndex = 122
        '
        'editClave81444_2
        '
        Me.editClave81444_2.Clave = "C81444"
        Me.editClave81444_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81444_2.Location = New System.Drawing.Point(617, 70)
        Me.editClave81444_2.MostrarErrorProvider = False
        Me.editClave81444_2.MostrarMarcaObligatorio = False
        Me.editClave81444_2.MostrarTitulo = False
        Me.editClave81444_2.Name = "editClave81444_2"
        Me.editClave81444_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81444_2.TabIndex = 102
        '
        'editClave81445_1
        '
        Me.editClave81445_1.Clave = "C81445"
        Me.editClave81445_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81445_1.Location = New System.Drawing.Point(494, 97)
        Me.editClave81445_1.MostrarErrorProvider = False
        Me.editClave81445_1.MostrarMarcaObligatorio = False
        Me.editClave81445_1.MostrarTitulo = False
        Me.editClave81445_1.Name = "editClave81445_1"
        Me.editClave81445_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81445_1.TabIndex = 72
        '
        'editClave81444_1
        '
        Me.editClave81444_1.Clave = "C81444"
        Me.editClave81444_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81444_1.Location = New System.Drawing.Point(494, 70)
        Me.editClave81444_1.MostrarErrorProvider = False
        Me.editClave81444_1.MostrarMarcaObligatorio = False
        Me.editClave81444_1.MostrarTitulo = False
        Me.editClave81444_1.Name = "editClave81444_1"
        Me.editClave81444_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81444_1.TabIndex = 71
        '
        'editClave81443_4
        '
        Me.editClave81443_4.Clave = "C81443"
        Me.editClave81443_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81443_4.Location = New System.Drawing.Point(863, 43)
        Me.editClave81443_4.MostrarErrorProvider = False
        Me.editClave81443_4.MostrarMarcaObligatorio = False
        Me.editClave81443_4.MostrarTitulo = False
        Me.editClave81443_4.Name = "editClave81443_4"
        Me.editClave81443_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81443_4.TabIndex = 141
        '
        'editClave81443_3
        '
        Me.editClave81443_3.Clave = "C81443"
        Me.editClave81443_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81443_3.Location = New System.Drawing.Point(740, 43)
        Me.editClave81443_3.MostrarErrorProvider = False
        Me.editClave81443_3.MostrarMarcaObligatorio = False
        Me.editClave81443_3.MostrarTitulo = False
        Me.editClave81443_3.Name = "editClave81443_3"
        Me.editClave81443_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81443_3.TabIndex = 121
        '
        'editClave81443_2
        '
        Me.editClave81443_2.Clave = "C81443"
        Me.editClave81443_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81443_2.Location = New System.Drawing.Point(617, 43)
        Me.editClave81443_2.MostrarErrorProvider = False
        Me.editClave81443_2.MostrarMarcaObligatorio = False
        Me.editClave81443_2.MostrarTitulo = False
        Me.editClave81443_2.Name = "editClave81443_2"
        Me.editClave81443_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81443_2.TabIndex = 101
        '
        'editClave81443_1
        '
        Me.editClave81443_1.Clave = "C81443"
        Me.editClave81443_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81443_1.Location = New System.Drawing.Point(494, 43)
        Me.editClave81443_1.MostrarErrorProvider = False
        Me.editClave81443_1.MostrarMarcaObligatorio = False
        Me.editClave81443_1.MostrarTitulo = False
        Me.editClave81443_1.Name = "editClave81443_1"
        Me.editClave81443_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81443_1.TabIndex = 70
        '
        'editClave81425_4
        '
        Me.editClave81425_4.Clave = "C81425"
        Me.editClave81425_4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81425_4.Location = New System.Drawing.Point(863, 16)
        Me.editClave81425_4.MostrarErrorProvider = False
        Me.editClave81425_4.MostrarMarcaObligatorio = False
        Me.editClave81425_4.MostrarTitulo = False
        Me.editClave81425_4.Name = "editClave81425_4"
        Me.editClave81425_4.Size = New System.Drawing.Size(118, 21)
        Me.editClave81425_4.TabIndex = 140
        '
        'editClave81425_3
        '
        Me.editClave81425_3.Clave = "C81425"
        Me.editClave81425_3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81425_3.Location = New System.Drawing.Point(740, 16)
        Me.editClave81425_3.MostrarErrorProvider = False
        Me.editClave81425_3.MostrarMarcaObligatorio = False
        Me.editClave81425_3.MostrarTitulo = False
        Me.editClave81425_3.Name = "editClave81425_3"
        Me.editClave81425_3.Size = New System.Drawing.Size(117, 21)
        Me.editClave81425_3.TabIndex = 120
        '
        'editClave81425_2
        '
        Me.editClave81425_2.Clave = "C81425"
        Me.editClave81425_2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81425_2.Location = New System.Drawing.Point(617, 16)
        Me.editClave81425_2.MostrarErrorProvider = False
        Me.editClave81425_2.MostrarMarcaObligatorio = False
        Me.editClave81425_2.MostrarTitulo = False
        Me.editClave81425_2.Name = "editClave81425_2"
        Me.editClave81425_2.Size = New System.Drawing.Size(117, 21)
        Me.editClave81425_2.TabIndex = 100
        '
        'editClave81430_1
        '
        Me.editClave81430_1.Clave = "C81430"
        Me.editClave81430_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81430_1.Location = New System.Drawing.Point(494, 325)
        Me.editClave81430_1.MostrarErrorProvider = False
        Me.editClave81430_1.MostrarMarcaObligatorio = False
        Me.editClave81430_1.MostrarTitulo = False
        Me.editClave81430_1.Name = "editClave81430_1"
        Me.editClave81430_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81430_1.TabIndex = 80
        '
        'editClave81429_1
        '
        Me.editClave81429_1.Clave = "C81429"
        Me.editClave81429_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81429_1.Location = New System.Drawing.Point(494, 298)
        Me.editClave81429_1.MostrarErrorProvider = False
        Me.editClave81429_1.MostrarMarcaObligatorio = False
        Me.editClave81429_1.MostrarTitulo = False
        Me.editClave81429_1.Name = "editClave81429_1"
        Me.editClave81429_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81429_1.TabIndex = 79
        '
        'editClave81428_1
        '
        Me.editClave81428_1.Clave = "C81428"
        Me.editClave81428_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81428_1.Location = New System.Drawing.Point(494, 271)
        Me.editClave81428_1.MostrarErrorProvider = False
        Me.editClave81428_1.MostrarMarcaObligatorio = False
        Me.editClave81428_1.MostrarTitulo = False
        Me.editClave81428_1.Name = "editClave81428_1"
        Me.editClave81428_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81428_1.TabIndex = 78
        '
        'editClave81427_1
        '
        Me.editClave81427_1.Clave = "C81427"
        Me.editClave81427_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81427_1.Location = New System.Drawing.Point(494, 244)
        Me.editClave81427_1.MostrarErrorProvider = False
        Me.editClave81427_1.MostrarMarcaObligatorio = False
        Me.editClave81427_1.MostrarTitulo = False
        Me.editClave81427_1.Name = "editClave81427_1"
        Me.editClave81427_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81427_1.TabIndex = 77
        '
        'editClave81426_1
        '
        Me.editClave81426_1.Clave = "C81426"
        Me.editClave81426_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.editClave81426_1.Location = New System.Drawing.Point(494, 124)
        Me.editClave81426_1.MostrarErrorProvider = False
        Me.editClave81426_1.MostrarMarcaObligatorio = False
        Me.editClave81426_1.MostrarTitulo = False
        Me.editClave81426_1.Name = "editClave81426_1"
        Me.editClave81426_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81426_1.TabIndex = 73
        '
        'editClave81425_1
        '
        Me.editClave81425_1.Clave = "C81425"
        Me.editClave81425_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81425_1.Location = New System.Drawing.Point(494, 16)
        Me.editClave81425_1.MostrarErrorProvider = False
        Me.editClave81425_1.MostrarMarcaObligatorio = False
        Me.editClave81425_1.MostrarTitulo = False
        Me.editClave81425_1.Name = "editClave81425_1"
        Me.editClave81425_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81425_1.TabIndex = 69
        '
        'editClave81431_1
        '
        Me.editClave81431_1.Clave = "C81431"
        Me.editClave81431_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81431_1.Location = New System.Drawing.Point(494, 352)
        Me.editClave81431_1.MostrarErrorProvider = False
        Me.editClave81431_1.MostrarMarcaObligatorio = False
        Me.editClave81431_1.MostrarTitulo = False
        Me.editClave81431_1.Name = "editClave81431_1"
        Me.editClave81431_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81431_1.TabIndex = 81
        '
        'editClave81432_1
        '
        Me.editClave81432_1.Clave = "C81432"
        Me.editClave81432_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81432_1.Location = New System.Drawing.Point(494, 379)
        Me.editClave81432_1.MostrarErrorProvider = False
        Me.editClave81432_1.MostrarMarcaObligatorio = False
        Me.editClave81432_1.MostrarTitulo = False
        Me.editClave81432_1.Name = "editClave81432_1"
        Me.editClave81432_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81432_1.TabIndex = 82
        '
        'editClave81433_1
        '
        Me.editClave81433_1.Clave = "C81433"
        Me.editClave81433_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81433_1.Location = New System.Drawing.Point(494, 433)
        Me.editClave81433_1.MostrarErrorProvider = False
        Me.editClave81433_1.MostrarMarcaObligatorio = False
        Me.editClave81433_1.MostrarTitulo = False
        Me.editClave81433_1.Name = "editClave81433_1"
        Me.editClave81433_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81433_1.TabIndex = 84
        '
        'editClave81434_1
        '
        Me.editClave81434_1.Clave = "C81434"
        Me.editClave81434_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81434_1.Location = New System.Drawing.Point(494, 460)
        Me.editClave81434_1.MostrarErrorProvider = False
        Me.editClave81434_1.MostrarMarcaObligatorio = False
        Me.editClave81434_1.MostrarTitulo = False
        Me.editClave81434_1.Name = "editClave81434_1"
        Me.editClave81434_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81434_1.TabIndex = 85
        '
        'editClave81435_1
        '
        Me.editClave81435_1.Clave = "C81435"
        Me.editClave81435_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81435_1.Location = New System.Drawing.Point(494, 487)
        Me.editClave81435_1.MostrarErrorProvider = False
        Me.editClave81435_1.MostrarMarcaObligatorio = False
        Me.editClave81435_1.MostrarTitulo = False
        Me.editClave81435_1.Name = "editClave81435_1"
        Me.editClave81435_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81435_1.TabIndex = 86
        '
        'editClave81436_1
        '
        Me.editClave81436_1.Clave = "C81436"
        Me.editClave81436_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81436_1.Location = New System.Drawing.Point(494, 514)
        Me.editClave81436_1.MostrarErrorProvider = False
        Me.editClave81436_1.MostrarMarcaObligatorio = False
        Me.editClave81436_1.MostrarTitulo = False
        Me.editClave81436_1.Name = "editClave81436_1"
        Me.editClave81436_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81436_1.TabIndex = 87
        '
        'editClave81437_1
        '
        Me.editClave81437_1.Clave = "C81437"
        Me.editClave81437_1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81437_1.Location = New System.Drawing.Point(494, 541)
        Me.editClave81437_1.MostrarErrorProvider = False
        Me.editClave81437_1.MostrarMarcaObligatorio = False
        Me.editClave81437_1.MostrarTitulo = False
        Me.editClave81437_1.Name = "editClave81437_1"
        Me.editClave81437_1.Size = New System.Drawing.Size(117, 21)
        Me.editClave81437_1.TabIndex = 88
        '
        'frmPopUpOperacionesInterrumpidasCBT
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.panelEjercicio)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpOperacionesInterrumpidasCBT"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 42000"
        Me.pnlExplicacion.ResumeLayout(False)
        Me.pnlExplicacion.PerformLayout()
        Me.pnlBotones.ResumeLayout(False)
        Me.pnlBotones.PerformLayout()
        Me.pnlClaves.ResumeLayout(False)
        Me.pnlClaves.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.panelEjercicio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlExplicacion As System.Windows.Forms.Panel
    Friend WithEvents pnlBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTrimestre1 As System.Windows.Forms.Label
    Friend WithEvents lblTrimestre2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlClaves As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents editClave81425_4 As usrTxtEditClave
    Friend WithEvents editClave81425_3 As usrTxtEditClave
    Friend WithEvents editClave81425_2 As usrTxtEditClave
    Friend WithEvents lblTrimestre4 As System.Windows.Forms.Label
    Friend WithEvents lblTrimestre3 As System.Windows.Forms.Label
    Friend WithEvents editClave81430_1 As usrTxtEditClave
    Friend WithEvents editClave81429_1 As usrTxtEditClave
    Friend WithEvents editClave81428_1 As usrTxtEditClave
    Friend WithEvents editClave81427_1 As usrTxtEditClave
    Friend WithEvents editClave81426_1 As usrTxtEditClave
    Friend WithEvents editClave81425_1 As usrTxtEditClave
    Friend WithEvents editClave81431_1 As usrTxtEditClave
    Friend WithEvents editClave81432_1 As usrTxtEditClave
    Friend WithEvents editClave81433_1 As usrTxtEditClave
    Friend WithEvents editClave81434_1 As usrTxtEditClave
    Friend WithEvents editClave81435_1 As usrTxtEditClave
    Friend WithEvents editClave81436_1 As usrTxtEditClave
    Friend WithEvents editClave81437_1 As usrTxtEditClave
    Friend WithEvents editClave81443_4 As usrTxtEditClave
    Friend WithEvents editClave81443_3 As usrTxtEditClave
    Friend WithEvents editClave81443_2 As usrTxtEditClave
    Friend WithEvents editClave81443_1 As usrTxtEditClave
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents panelEjercicio As System.Windows.Forms.Panel
    Friend WithEvents lblEjercicio As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents editClave81444_1 As usrTxtEditClave
    Friend WithEvents editClave81444_4 As usrTxtEditClave
    Friend WithEvents editClave81444_3 As usrTxtEditClave
    Friend WithEvents editClave81444_2 As usrTxtEditClave
    Friend WithEvents editClave81445_1 As usrTxtEditClave
    Friend WithEvents editClave81445_2 As usrTxtEditClave
    Friend WithEvents editClave81445_4 As usrTxtEditClave
    Friend WithEvents editClave81445_3 As usrTxtEditClave
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents editClave81446_1 As usrTxtEditClave
    Friend WithEvents editClave81446_2 As usrTxtEditClave
    Friend WithEvents editClave81446_3 As usrTxtEditClave
    Friend WithEvents editClave81446_4 As usrTxtEditClave
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents editClave81448_1 As usrTxtEditClave
    Friend WithEvents editClave81447_1 As usrTxtEditClave
    Friend WithEvents editClave81447_4 As usrTxtEditClave
    Friend WithEvents editClave81447_3 As usrTxtEditClave
    Friend WithEvents editClave81447_2 As usrTxtEditClave
    Friend WithEvents editClave81448_4 As usrTxtEditClave
    Friend WithEvents editClave81448_3 As usrTxtEditClave
    Friend WithEvents editClave81448_2 As usrTxtEditClave
    Friend WithEvents editClave81427_4 As usrTxtEditClave
    Friend WithEvents editClave81427_3 As usrTxtEditClave
    Friend WithEvents editClave81427_2 As usrTxtEditClave
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents editClave81426_4 As usrTxtEditClave
    Friend WithEvents editClave81426_3 As usrTxtEditClave
    Friend WithEvents editClave81426_2 As usrTxtEditClave
    Friend WithEvents editClave81449_1 As usrTxtEditClave
    Friend WithEvents editClave81428_4 As usrTxtEditClave
    Friend WithEvents editClave81428_3 As usrTxtEditClave
    Friend WithEvents editClave81428_2 As usrTxtEditClave
    Friend WithEvents editClave81429_4 As usrTxtEditClave
    Friend WithEvents editClave81429_3 As usrTxtEditClave
    Friend WithEvents editClave81429_2 As usrTxtEditClave
    Friend WithEvents editClave81430_4 As usrTxtEditClave
    Friend WithEvents editClave81430_3 As usrTxtEditClave
    Friend WithEvents editClave81430_2 As usrTxtEditClave
    Friend WithEvents editClave81431_4 As usrTxtEditClave
    Friend WithEvents editClave81431_3 As usrTxtEditClave
    Friend WithEvents editClave81431_2 As usrTxtEditClave
    Friend WithEvents editClave81432_4 As usrTxtEditClave
    Friend WithEvents editClave81432_3 As usrTxtEditClave
    Friend WithEvents editClave81432_2 As usrTxtEditClave
    Friend WithEvents editClave81449_4 As usrTxtEditClave
    Friend WithEvents editClave81449_3 As usrTxtEditClave
    Friend WithEvents editClave81449_2 As usrTxtEditClave
    Friend WithEvents editClave81433_4 As usrTxtEditClave
    Friend WithEvents editClave81433_3 As usrTxtEditClave
    Friend WithEvents editClave81433_2 As usrTxtEditClave
    Friend WithEvents editClave81434_4 As usrTxtEditClave
    Friend WithEvents editClave81434_3 As usrTxtEditClave
    Friend WithEvents editClave81434_2 As usrTxtEditClave
    Friend WithEvents editClave81435_4 As usrTxtEditClave
    Friend WithEvents editClave81435_3 As usrTxtEditClave
    Friend WithEvents editClave81435_2 As usrTxtEditClave
    Friend WithEvents editClave81436_4 As usrTxtEditClave
    Friend WithEvents editClave81436_3 As usrTxtEditClave
    Friend WithEvents editClave81436_2 As usrTxtEditClave
    Friend WithEvents editClave81437_4 As usrTxtEditClave
    Friend WithEvents editClave81437_3 As usrTxtEditClave
    Friend WithEvents editClave81437_2 As usrTxtEditClave
End Class
