<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpTrabajosOtrasEmpresas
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
        Me.UsrTxtEditClave2 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.UsrTxtEditClave1 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.editClave814859 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave81485 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave814829 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label
        Me.lblEjercicioActual = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editClave81482 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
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
        Me.pnlExplicacion.Size = New System.Drawing.Size(815, 36)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(571, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Trabajos realizados por otras empresas"" según el s" & _
            "iguiente desglose por zona geográfica:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 141)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(815, 44)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(731, 7)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(616, 7)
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
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.pnlClaves.Controls.Add(Me.UsrTxtEditClave2, 2, 3)
        Me.pnlClaves.Controls.Add(Me.UsrTxtEditClave1, 2, 3)
        Me.pnlClaves.Controls.Add(Me.Label3, 1, 3)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 3)
        Me.pnlClaves.Controls.Add(Me.editClave814859, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81485, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave814829, 3, 1)
        Me.pnlClaves.Controls.Add(Me.Label10, 1, 2)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 2)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioAnterior, 3, 0)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioActual, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Controls.Add(Me.editClave81482, 2, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 4
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.Size = New System.Drawing.Size(815, 93)
        Me.pnlClaves.TabIndex = 5
        '
        'UsrTxtEditClave2
        '
        Me.UsrTxtEditClave2.Clave = "C81441"
        Me.UsrTxtEditClave2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UsrTxtEditClave2.Location = New System.Drawing.Point(491, 70)
        Me.UsrTxtEditClave2.MostrarErrorProvider = False
        Me.UsrTxtEditClave2.MostrarMarcaObligatorio = False
        Me.UsrTxtEditClave2.MostrarTitulo = False
        Me.UsrTxtEditClave2.Name = "UsrTxtEditClave2"
        Me.UsrTxtEditClave2.Size = New System.Drawing.Size(157, 21)
        Me.UsrTxtEditClave2.TabIndex = 37
        Me.UsrTxtEditClave2.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'UsrTxtEditClave1
        '
        Me.UsrTxtEditClave1.Clave = "C814419"
        Me.UsrTxtEditClave1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UsrTxtEditClave1.Location = New System.Drawing.Point(654, 70)
        Me.UsrTxtEditClave1.MostrarErrorProvider = False
        Me.UsrTxtEditClave1.MostrarMarcaObligatorio = False
        Me.UsrTxtEditClave1.MostrarTitulo = False
        Me.UsrTxtEditClave1.Name = "UsrTxtEditClave1"
        Me.UsrTxtEditClave1.Size = New System.Drawing.Size(158, 21)
        Me.UsrTxtEditClave1.TabIndex = 36
        Me.UsrTxtEditClave1.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(434, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 20)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "81441"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Location = New System.Drawing.Point(3, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(425, 20)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "3. Aprovisionamientos:Trabajos realizados por otras empresas de paises no UE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave814859
        '
        Me.editClave814859.Clave = "C814409"
        Me.editClave814859.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814859.Location = New System.Drawing.Point(654, 43)
        Me.editClave814859.MostrarErrorProvider = False
        Me.editClave814859.MostrarMarcaObligatorio = False
        Me.editClave814859.MostrarTitulo = False
        Me.editClave814859.Name = "editClave814859"
        Me.editClave814859.Size = New System.Drawing.Size(158, 21)
        Me.editClave814859.TabIndex = 33
        Me.editClave814859.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81485
        '
        Me.editClave81485.Clave = "C81440"
        Me.editClave81485.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81485.Location = New System.Drawing.Point(491, 43)
        Me.editClave81485.MostrarErrorProvider = False
        Me.editClave81485.MostrarMarcaObligatorio = False
        Me.editClave81485.MostrarTitulo = False
        Me.editClave81485.Name = "editClave81485"
        Me.editClave81485.Size = New System.Drawing.Size(157, 21)
        Me.editClave81485.TabIndex = 32
        Me.editClave81485.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814829
        '
        Me.editClave814829.Clave = "C814399"
        Me.editClave814829.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814829.Location = New System.Drawing.Point(654, 16)
        Me.editClave814829.MostrarErrorProvider = False
        Me.editClave814829.MostrarMarcaObligatorio = False
        Me.editClave814829.MostrarTitulo = False
        Me.editClave814829.Name = "editClave814829"
        Me.editClave814829.Size = New System.Drawing.Size(158, 21)
        Me.editClave814829.TabIndex = 31
        Me.editClave814829.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(434, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "81440"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(425, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Aprovisionamientos:Trabajos realizados por otras empresas de otros países UE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(434, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "81439"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(654, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(158, 13)
        Me.lblEjercicioAnterior.TabIndex = 5
        Me.lblEjercicioAnterior.Text = "2009"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEjercicioActual
        '
        Me.lblEjercicioActual.AutoSize = True
        Me.lblEjercicioActual.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioActual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioActual.Location = New System.Drawing.Point(491, 0)
        Me.lblEjercicioActual.Name = "lblEjercicioActual"
        Me.lblEjercicioActual.Size = New System.Drawing.Size(157, 13)
        Me.lblEjercicioActual.TabIndex = 4
        Me.lblEjercicioActual.Text = "2010"
        Me.lblEjercicioActual.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(425, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Aprovisionamientos:Trabajos realizados por otras empresas de España"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave81482
        '
        Me.editClave81482.Clave = "C81439"
        Me.editClave81482.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81482.Location = New System.Drawing.Point(491, 16)
        Me.editClave81482.MostrarErrorProvider = False
        Me.editClave81482.MostrarMarcaObligatorio = False
        Me.editClave81482.MostrarTitulo = False
        Me.editClave81482.Name = "editClave81482"
        Me.editClave81482.Size = New System.Drawing.Size(157, 21)
        Me.editClave81482.TabIndex = 29
        Me.editClave81482.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'frmPopUpTrabajosOtrasEmpresas
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(815, 185)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpTrabajosOtrasEmpresas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 40430 "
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
    Friend WithEvents editClave814859 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81485 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814829 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioAnterior As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioActual As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave81482 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents UsrTxtEditClave2 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents UsrTxtEditClave1 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
