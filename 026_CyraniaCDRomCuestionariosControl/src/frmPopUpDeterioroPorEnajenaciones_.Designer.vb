<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpDeterioroPorEnajenaciones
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
        Me.editClave814909 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave81490 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.editClave814869 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label
        Me.lblEjercicioActual = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editClave81486 = New Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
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
        Me.pnlExplicacion.Size = New System.Drawing.Size(870, 36)
        Me.pnlExplicacion.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(836, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el detalle del saldo ""Deterioro y resultados por enajenaciones del inmov" & _
            "ilizado en sociedades holding"", teniendo en cuenta la naturaleza de la partida d" & _
            "e procedencia:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 119)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(870, 38)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(771, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(680, 3)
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
        Me.pnlClaves.Controls.Add(Me.editClave814909, 3, 2)
        Me.pnlClaves.Controls.Add(Me.editClave81490, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave814869, 3, 1)
        Me.pnlClaves.Controls.Add(Me.Label10, 1, 2)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 2)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioAnterior, 3, 0)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioActual, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 0)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Controls.Add(Me.editClave81486, 2, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 3
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.Size = New System.Drawing.Size(870, 80)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave814909
        '
        Me.editClave814909.Clave = "C814909"
        Me.editClave814909.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814909.Location = New System.Drawing.Point(742, 56)
        Me.editClave814909.MostrarErrorProvider = False
        Me.editClave814909.MostrarMarcaObligatorio = False
        Me.editClave814909.MostrarTitulo = False
        Me.editClave814909.Name = "editClave814909"
        Me.editClave814909.Size = New System.Drawing.Size(125, 21)
        Me.editClave814909.TabIndex = 33
        Me.editClave814909.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave81490
        '
        Me.editClave81490.Clave = "C81490"
        Me.editClave81490.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81490.Location = New System.Drawing.Point(612, 56)
        Me.editClave81490.MostrarErrorProvider = False
        Me.editClave81490.MostrarMarcaObligatorio = False
        Me.editClave81490.MostrarTitulo = False
        Me.editClave81490.Name = "editClave81490"
        Me.editClave81490.Size = New System.Drawing.Size(124, 21)
        Me.editClave81490.TabIndex = 32
        Me.editClave81490.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave814869
        '
        Me.editClave814869.Clave = "C814869"
        Me.editClave814869.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave814869.Location = New System.Drawing.Point(742, 29)
        Me.editClave814869.MostrarErrorProvider = False
        Me.editClave814869.MostrarMarcaObligatorio = False
        Me.editClave814869.MostrarTitulo = False
        Me.editClave814869.Name = "editClave814869"
        Me.editClave814869.Size = New System.Drawing.Size(125, 21)
        Me.editClave814869.TabIndex = 31
        Me.editClave814869.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.Location = New System.Drawing.Point(525, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "81490"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(516, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "2. Holding: Detalle de rdos por enajenaciones y otras de Instrum. financieros."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(525, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "81486"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(742, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(125, 13)
        Me.lblEjercicioAnterior.TabIndex = 5
        Me.lblEjercicioAnterior.Text = "2009"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEjercicioActual
        '
        Me.lblEjercicioActual.AutoSize = True
        Me.lblEjercicioActual.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioActual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioActual.Location = New System.Drawing.Point(612, 0)
        Me.lblEjercicioActual.Name = "lblEjercicioActual"
        Me.lblEjercicioActual.Size = New System.Drawing.Size(124, 13)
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
        Me.Label1.Size = New System.Drawing.Size(516, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DETERIORO Y RESULTADOS POR ENAJENACIONES DE INMOVILIZADO EN SOCIEDADES HOLDING"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(516, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "1. Holding: Detalle deterioro y pérdidas en Instrum. financieros"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave81486
        '
        Me.editClave81486.Clave = "C81486"
        Me.editClave81486.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave81486.Location = New System.Drawing.Point(612, 29)
        Me.editClave81486.MostrarErrorProvider = False
        Me.editClave81486.MostrarMarcaObligatorio = False
        Me.editClave81486.MostrarTitulo = False
        Me.editClave81486.Name = "editClave81486"
        Me.editClave81486.Size = New System.Drawing.Size(124, 21)
        Me.editClave81486.TabIndex = 29
        Me.editClave81486.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'frmPopUpDeterioroPorEnajenaciones
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(870, 157)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpDeterioroPorEnajenaciones"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 41130 "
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
    Friend WithEvents editClave814909 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave81490 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents editClave814869 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioAnterior As System.Windows.Forms.Label
    Friend WithEvents lblEjercicioActual As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave81486 As Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
End Class
