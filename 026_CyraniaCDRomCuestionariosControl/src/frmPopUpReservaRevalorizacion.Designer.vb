<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpReservaRevalorizacion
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
        Me.editClave814509 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave811559 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave811519 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editClave811449 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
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
        Me.pnlExplicacion.Size = New System.Drawing.Size(840, 36)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(573, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Reserva de revalorización, teniendo en cuenta la n" & _
            "aturaleza de la partida de procedencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 177)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(840, 37)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(751, 8)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(659, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 50
        Me.btnAceptar.TabStop = False
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlClaves
        '
        Me.pnlClaves.BackColor = System.Drawing.Color.White
        Me.pnlClaves.ColumnCount = 3
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.56181!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.38311!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.pnlClaves.Controls.Add(Me.editClave814509, 2, 4)
        Me.pnlClaves.Controls.Add(Me.editClave811559, 2, 3)
        Me.pnlClaves.Controls.Add(Me.editClave811519, 2, 2)
        Me.pnlClaves.Controls.Add(Me.Label18, 1, 4)
        Me.pnlClaves.Controls.Add(Me.Label17, 0, 4)
        Me.pnlClaves.Controls.Add(Me.Label14, 1, 3)
        Me.pnlClaves.Controls.Add(Me.Label13, 0, 3)
        Me.pnlClaves.Controls.Add(Me.Label10, 1, 2)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 2)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioAnterior, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 0)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Controls.Add(Me.editClave811449, 2, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 5
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.Size = New System.Drawing.Size(840, 122)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave814509
        '
        Me.editClave814509.Clave = "C814509"
        Me.editClave814509.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814509.Location = New System.Drawing.Point(716, 98)
        Me.editClave814509.MostrarErrorProvider = False
        Me.editClave814509.MostrarMarcaObligatorio = False
        Me.editClave814509.MostrarTitulo = False
        Me.editClave814509.Name = "editClave814509"
        Me.editClave814509.Size = New System.Drawing.Size(121, 21)
        Me.editClave814509.TabIndex = 36
        Me.editClave814509.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave811559
        '
        Me.editClave811559.Clave = "C811559"
        Me.editClave811559.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave811559.Location = New System.Drawing.Point(716, 70)
        Me.editClave811559.MostrarErrorProvider = False
        Me.editClave811559.MostrarMarcaObligatorio = False
        Me.editClave811559.MostrarTitulo = False
        Me.editClave811559.Name = "editClave811559"
        Me.editClave811559.Size = New System.Drawing.Size(121, 21)
        Me.editClave811559.TabIndex = 34
        Me.editClave811559.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave811519
        '
        Me.editClave811519.Clave = "C811519"
        Me.editClave811519.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave811519.Location = New System.Drawing.Point(716, 43)
        Me.editClave811519.MostrarErrorProvider = False
        Me.editClave811519.MostrarMarcaObligatorio = False
        Me.editClave811519.MostrarTitulo = False
        Me.editClave811519.Name = "editClave811519"
        Me.editClave811519.Size = New System.Drawing.Size(121, 21)
        Me.editClave811519.TabIndex = 32
        Me.editClave811519.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label18.Location = New System.Drawing.Point(621, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(89, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "81450"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 98)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(612, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "4. ACTUALIZACIÓN BALANCES. Importe del efecto sobre la dotación a la amortización " & _
            "de la actualización de balances (-)"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label14.Location = New System.Drawing.Point(621, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 24)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "81155"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(612, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "3. ACTUALIZACIÓN BALANCES. Importe neto actualizado en inmovilizado intangible (+" & _
            ")"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(621, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "81151"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(612, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. ACTUALIZACIÓN BALANCES. Importe neto actualizado en inversiones inmobiliarias (" & _
            "+)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(621, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "81144"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(716, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(121, 13)
        Me.lblEjercicioAnterior.TabIndex = 4
        Me.lblEjercicioAnterior.Text = "2010"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(612, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "RESERVA RE REVALORIZACIÓN"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(612, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. ACTUALIZACIÓN BALANCES. Importe neto actualizado en inmovilizado material (+)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave811449
        '
        Me.editClave811449.Clave = "C811449"
        Me.editClave811449.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave811449.Location = New System.Drawing.Point(716, 16)
        Me.editClave811449.MostrarErrorProvider = False
        Me.editClave811449.MostrarMarcaObligatorio = False
        Me.editClave811449.MostrarTitulo = False
        Me.editClave811449.Name = "editClave811449"
        Me.editClave811449.Size = New System.Drawing.Size(121, 21)
        Me.editClave811449.TabIndex = 29
        Me.editClave811449.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'frmPopUpReservaRevalorizacion
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(840, 214)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpReservaRevalorizacion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 21330 "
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
    Friend WithEvents editClave814509 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave811559 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave811519 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioAnterior As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave811449 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave

End Class
