Namespace ControlesPopUps
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpNotaBalanceE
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
        Me.editClave35003 = New usrTxtEditClaveTexto
        Me.Label3 = New System.Windows.Forms.Label
        Me.editClave35002 = New usrTxtEditClaveTexto
        Me.editClave35005 = New usrTxtEditClave
        Me.editClave35004 = New usrTxtEditClave
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.editClave35001 = New usrTxtEditClave
        Me.editClave35000 = New usrTxtEditClaveTexto
        Me.editClave35006 = New usrTxtEditClaveTexto
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.Label5.Size = New System.Drawing.Size(461, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Indique el valor de los campos para confeccionar el texto que se incluirá como no" & _
            "ta del Balance"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 336)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(551, 36)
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
        Me.btnCancelar.TabIndex = 7
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(371, 8)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 6
        Me.btnAceptar.TabStop = False
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'pnlClaves
        '
        Me.pnlClaves.BackColor = System.Drawing.Color.White
        Me.pnlClaves.ColumnCount = 3
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.58823!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.76471!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.64706!))
        Me.pnlClaves.Controls.Add(Me.editClave35006, 0, 7)
        Me.pnlClaves.Controls.Add(Me.editClave35000, 0, 10)
        Me.pnlClaves.Controls.Add(Me.editClave35003, 0, 6)
        Me.pnlClaves.Controls.Add(Me.Label3, 0, 5)
        Me.pnlClaves.Controls.Add(Me.editClave35002, 0, 4)
        Me.pnlClaves.Controls.Add(Me.editClave35005, 2, 2)
        Me.pnlClaves.Controls.Add(Me.editClave35004, 2, 1)
        Me.pnlClaves.Controls.Add(Me.Label17, 0, 3)
        Me.pnlClaves.Controls.Add(Me.Label13, 0, 2)
        Me.pnlClaves.Controls.Add(Me.Label9, 0, 1)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 0)
        Me.pnlClaves.Controls.Add(Me.editClave35001, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label1, 0, 6)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 36)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 12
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
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlClaves.Size = New System.Drawing.Size(551, 497)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave35003
        '
        Me.editClave35003.Clave = "C35003"
        Me.pnlClaves.SetColumnSpan(Me.editClave35003, 3)
        Me.editClave35003.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35003.Location = New System.Drawing.Point(3, 149)
        Me.editClave35003.MostrarErrorProvider = False
        Me.editClave35003.MostrarMarcaObligatorio = False
        Me.editClave35003.MostrarTitulo = False
        Me.editClave35003.Multilinea = True
        Me.editClave35003.Name = "editClave35003"
        Me.editClave35003.Size = New System.Drawing.Size(545, 56)
        Me.editClave35003.TabIndex = 4
        Me.editClave35003.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(3, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(382, 20)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Garantías reales"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave35002
        '
        Me.editClave35002.Clave = "C35002"
        Me.pnlClaves.SetColumnSpan(Me.editClave35002, 3)
        Me.editClave35002.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35002.Location = New System.Drawing.Point(3, 105)
        Me.editClave35002.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.editClave35002.MostrarErrorProvider = False
        Me.editClave35002.MostrarMarcaObligatorio = False
        Me.editClave35002.MostrarTitulo = False
        Me.editClave35002.Name = "editClave35002"
        Me.editClave35002.Size = New System.Drawing.Size(545, 21)
        Me.editClave35002.TabIndex = 3
        Me.editClave35002.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave35005
        '
        Me.editClave35005.Clave = "C35005"
        Me.editClave35005.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35005.Location = New System.Drawing.Point(455, 57)
        Me.editClave35005.MostrarErrorProvider = False
        Me.editClave35005.MostrarMarcaObligatorio = False
        Me.editClave35005.MostrarTitulo = False
        Me.editClave35005.Name = "editClave35005"
        Me.editClave35005.Size = New System.Drawing.Size(93, 21)
        Me.editClave35005.TabIndex = 2
        Me.editClave35005.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave35004
        '
        Me.editClave35004.Clave = "C35004"
        Me.editClave35004.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35004.Location = New System.Drawing.Point(455, 30)
        Me.editClave35004.MostrarErrorProvider = False
        Me.editClave35004.MostrarMarcaObligatorio = False
        Me.editClave35004.MostrarTitulo = False
        Me.editClave35004.Name = "editClave35004"
        Me.editClave35004.Size = New System.Drawing.Size(93, 21)
        Me.editClave35004.TabIndex = 1
        Me.editClave35004.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label17.Location = New System.Drawing.Point(3, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(382, 24)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Naturaleza"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(382, 24)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Compromisos a empresas ligadas"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label9.Location = New System.Drawing.Point(3, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(382, 24)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Compromisos existentes en materia de pensiones"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(382, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Garantías o contingencias que no figuran en el balance"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'editClave35001
        '
        Me.editClave35001.Clave = "C35001"
        Me.editClave35001.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35001.Location = New System.Drawing.Point(455, 3)
        Me.editClave35001.MostrarErrorProvider = False
        Me.editClave35001.MostrarMarcaObligatorio = False
        Me.editClave35001.MostrarTitulo = False
        Me.editClave35001.Name = "editClave35001"
        Me.editClave35001.Size = New System.Drawing.Size(93, 21)
        Me.editClave35001.TabIndex = 0
        Me.editClave35001.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'editClave35000
        '
        Me.editClave35000.Clave = "C35000"
        Me.pnlClaves.SetColumnSpan(Me.editClave35000, 3)
        Me.editClave35000.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35000.Location = New System.Drawing.Point(3, 286)
        Me.editClave35000.MostrarErrorProvider = False
        Me.editClave35000.MostrarMarcaObligatorio = False
        Me.editClave35000.MostrarTitulo = False
        Me.editClave35000.Multilinea = True
        Me.editClave35000.Name = "editClave35000"
        Me.editClave35000.Size = New System.Drawing.Size(545, 178)
        Me.editClave35000.TabIndex = 54
        Me.editClave35000.ToolTipTexto = "Pulse F1 para ayuda"
        Me.editClave35000.Visible = False
        '
        'editClave35006
        '
        Me.editClave35006.Clave = "C35006"
        Me.pnlClaves.SetColumnSpan(Me.editClave35006, 3)
        Me.editClave35006.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave35006.Location = New System.Drawing.Point(3, 224)
        Me.editClave35006.MostrarErrorProvider = False
        Me.editClave35006.MostrarMarcaObligatorio = False
        Me.editClave35006.MostrarTitulo = False
        Me.editClave35006.Multilinea = True
        Me.editClave35006.Name = "editClave35006"
        Me.editClave35006.Size = New System.Drawing.Size(545, 56)
        Me.editClave35006.TabIndex = 5
        Me.editClave35006.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Información complementaria:"
        '
        'frmPopUpNotaBalanceE
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(551, 372)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpNotaBalanceE"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Nota del Balance"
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
    Friend WithEvents editClave35005 As usrTxtEditClave
    Friend WithEvents editClave35004 As usrTxtEditClave
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave35001 As usrTxtEditClave
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents editClave35003 As usrTxtEditClaveTexto
    Friend WithEvents editClave35002 As usrTxtEditClaveTexto
    Friend WithEvents editClave35000 As usrTxtEditClaveTexto
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents editClave35006 As usrTxtEditClaveTexto
End Class
End Namespace
