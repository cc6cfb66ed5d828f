<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpFondoComercio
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
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.pnlBotones = New System.Windows.Forms.Panel
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnlClaves = New System.Windows.Forms.TableLayoutPanel
        Me.editClave533009 = New usrTxtEditClave
        Me.lblEjercicioAnterior = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlExplicacion.SuspendLayout()
        Me.pnlBotones.SuspendLayout()
        Me.pnlClaves.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlExplicacion
        '
        Me.pnlExplicacion.Controls.Add(Me.lblTitulo)
        Me.pnlExplicacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExplicacion.Location = New System.Drawing.Point(0, 0)
        Me.pnlExplicacion.Name = "pnlExplicacion"
        Me.pnlExplicacion.Size = New System.Drawing.Size(642, 49)
        Me.pnlExplicacion.TabIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Location = New System.Drawing.Point(6, 7)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(589, 26)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Si ha realizado amortizaciones del fondo de comercio con cargo a reservas, por fav" & _
            "or, indique su importe:"
        '
        'pnlBotones
        '
        Me.pnlBotones.Controls.Add(Me.btnCancelar)
        Me.pnlBotones.Controls.Add(Me.btnAceptar)
        Me.pnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBotones.Location = New System.Drawing.Point(0, 110)
        Me.pnlBotones.Name = "pnlBotones"
        Me.pnlBotones.Size = New System.Drawing.Size(642, 38)
        Me.pnlBotones.TabIndex = 3
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Location = New System.Drawing.Point(548, 6)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(77, 25)
        Me.btnCancelar.TabIndex = 51
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(437, 6)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(73, 25)
        Me.btnAceptar.TabIndex = 50
        Me.btnAceptar.TabStop = False
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.aceptar
        '
        'pnlClaves
        '
        Me.pnlClaves.BackColor = System.Drawing.Color.White
        Me.pnlClaves.ColumnCount = 4
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.98228!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.99652!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.02108!))
        Me.pnlClaves.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.00012!))
        Me.pnlClaves.Controls.Add(Me.editClave533009, 2, 1)
        Me.pnlClaves.Controls.Add(Me.lblEjercicioAnterior, 2, 0)
        Me.pnlClaves.Controls.Add(Me.Label6, 1, 1)
        Me.pnlClaves.Controls.Add(Me.Label2, 0, 1)
        Me.pnlClaves.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClaves.Location = New System.Drawing.Point(0, 49)
        Me.pnlClaves.Name = "pnlClaves"
        Me.pnlClaves.RowCount = 3
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnlClaves.Size = New System.Drawing.Size(642, 48)
        Me.pnlClaves.TabIndex = 5
        '
        'editClave533009
        '
        Me.editClave533009.Clave = "C533009"
        Me.editClave533009.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.editClave533009.Location = New System.Drawing.Point(516, 16)
        Me.editClave533009.MostrarErrorProvider = False
        Me.editClave533009.MostrarMarcaObligatorio = False
        Me.editClave533009.MostrarTitulo = False
        Me.editClave533009.Name = "editClave533009"
        Me.editClave533009.Size = New System.Drawing.Size(109, 21)
        Me.editClave533009.TabIndex = 32
        Me.editClave533009.ToolTipTexto = "Pulse F1 para ayuda"
        '
        'lblEjercicioAnterior
        '
        Me.lblEjercicioAnterior.AutoSize = True
        Me.lblEjercicioAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblEjercicioAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEjercicioAnterior.Location = New System.Drawing.Point(516, 0)
        Me.lblEjercicioAnterior.Name = "lblEjercicioAnterior"
        Me.lblEjercicioAnterior.Size = New System.Drawing.Size(109, 13)
        Me.lblEjercicioAnterior.TabIndex = 31
        Me.lblEjercicioAnterior.Text = "2009"
        Me.lblEjercicioAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(388, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 24)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "53300"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(3, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(379, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Fondo de comercio minorado con cargo a reservas"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPopUpFondoComercio
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(642, 148)
        Me.Controls.Add(Me.pnlClaves)
        Me.Controls.Add(Me.pnlBotones)
        Me.Controls.Add(Me.pnlExplicacion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopUpFondoComercio"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Completar detalle clave 11140"
        Me.pnlExplicacion.ResumeLayout(False)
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
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents pnlClaves As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents editClave533009 As Global.Cyrania.CDRom.Cuestionarios.Controles.usrTxtEditClave
    Friend WithEvents lblEjercicioAnterior As System.Windows.Forms.Label
End Class
