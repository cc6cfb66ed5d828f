<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalc
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnListaClaves = New System.Windows.Forms.Button()
        Me.btnClearExpresion = New System.Windows.Forms.Button()
        Me.btnComentario = New System.Windows.Forms.Button()
        Me.btnHistorial = New System.Windows.Forms.Button()
        Me.btnParCe = New System.Windows.Forms.Button()
        Me.btnParAb = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btnSeparadorDecimal = New System.Windows.Forms.Button()
        Me.btnSuma = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnEscape = New System.Windows.Forms.Button()
        Me.btnIgual = New System.Windows.Forms.Button()
        Me.btnResta = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnMultiplicacion = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnDivision = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.PanelLabels = New System.Windows.Forms.Panel()
        Me.txtOperaciones = New System.Windows.Forms.TextBox()
        Me.lblOperacion = New System.Windows.Forms.Label()
        Me.lblResultado = New System.Windows.Forms.Label()
        Me.lblComentario = New System.Windows.Forms.Label()
        Me.lblClave = New System.Windows.Forms.Label()
        Me.PanelContenedor = New System.Windows.Forms.Panel()
        Me.toolTipComentario = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTipBoton = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelLabels.SuspendLayout()
        Me.PanelContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnListaClaves, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClearExpresion, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnComentario, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHistorial, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnParCe, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnParAb, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btn0, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSeparadorDecimal, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSuma, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPaste, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCopy, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnEscape, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnIgual, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnResta, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btn3, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btn2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btn1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBack, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMultiplicacion, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btn6, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btn5, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btn4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClear, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDivision, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btn9, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btn8, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btn7, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 198)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(218, 250)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnListaClaves
        '
        Me.btnListaClaves.AutoSize = True
        Me.btnListaClaves.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnListaClaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnListaClaves.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListaClaves.Location = New System.Drawing.Point(133, 7)
        Me.btnListaClaves.Name = "btnListaClaves"
        Me.btnListaClaves.Size = New System.Drawing.Size(36, 34)
        Me.btnListaClaves.TabIndex = 2
        Me.btnListaClaves.Text = "K"
        Me.btnListaClaves.UseVisualStyleBackColor = True
        '
        'btnClearExpresion
        '
        Me.btnClearExpresion.AutoSize = True
        Me.btnClearExpresion.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClearExpresion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearExpresion.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearExpresion.Location = New System.Drawing.Point(91, 47)
        Me.btnClearExpresion.Name = "btnClearExpresion"
        Me.btnClearExpresion.Size = New System.Drawing.Size(36, 34)
        Me.btnClearExpresion.TabIndex = 6
        Me.btnClearExpresion.Text = "CE"
        Me.btnClearExpresion.UseVisualStyleBackColor = True
        '
        'btnComentario
        '
        Me.btnComentario.AutoSize = True
        Me.btnComentario.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnComentario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnComentario.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComentario.Location = New System.Drawing.Point(7, 7)
        Me.btnComentario.Name = "btnComentario"
        Me.btnComentario.Size = New System.Drawing.Size(36, 34)
        Me.btnComentario.TabIndex = 0
        Me.btnComentario.UseVisualStyleBackColor = True
        '
        'btnHistorial
        '
        Me.btnHistorial.AutoSize = True
        Me.btnHistorial.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnHistorial, 2)
        Me.btnHistorial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHistorial.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistorial.Location = New System.Drawing.Point(49, 7)
        Me.btnHistorial.Name = "btnHistorial"
        Me.btnHistorial.Size = New System.Drawing.Size(78, 34)
        Me.btnHistorial.TabIndex = 1
        Me.btnHistorial.UseVisualStyleBackColor = True
        '
        'btnParCe
        '
        Me.btnParCe.AutoSize = True
        Me.btnParCe.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnParCe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnParCe.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParCe.Location = New System.Drawing.Point(49, 47)
        Me.btnParCe.Name = "btnParCe"
        Me.btnParCe.Size = New System.Drawing.Size(36, 34)
        Me.btnParCe.TabIndex = 5
        Me.btnParCe.Text = ")"
        Me.btnParCe.UseVisualStyleBackColor = True
        '
        'btnParAb
        '
        Me.btnParAb.AutoSize = True
        Me.btnParAb.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnParAb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnParAb.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParAb.Location = New System.Drawing.Point(7, 47)
        Me.btnParAb.Name = "btnParAb"
        Me.btnParAb.Size = New System.Drawing.Size(36, 34)
        Me.btnParAb.TabIndex = 4
        Me.btnParAb.Text = "("
        Me.btnParAb.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(175, 207)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(36, 36)
        Me.btnOK.TabIndex = 27
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.AutoSize = True
        Me.btn0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn0.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(49, 207)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(36, 36)
        Me.btn0.TabIndex = 24
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btnSeparadorDecimal
        '
        Me.btnSeparadorDecimal.AutoSize = True
        Me.btnSeparadorDecimal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSeparadorDecimal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSeparadorDecimal.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSeparadorDecimal.Location = New System.Drawing.Point(91, 207)
        Me.btnSeparadorDecimal.Name = "btnSeparadorDecimal"
        Me.btnSeparadorDecimal.Size = New System.Drawing.Size(36, 36)
        Me.btnSeparadorDecimal.TabIndex = 25
        Me.btnSeparadorDecimal.Text = ","
        Me.btnSeparadorDecimal.UseVisualStyleBackColor = True
        '
        'btnSuma
        '
        Me.btnSuma.AutoSize = True
        Me.btnSuma.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSuma.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSuma.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuma.Location = New System.Drawing.Point(133, 207)
        Me.btnSuma.Name = "btnSuma"
        Me.btnSuma.Size = New System.Drawing.Size(36, 36)
        Me.btnSuma.TabIndex = 26
        Me.btnSuma.Text = "+"
        Me.btnSuma.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        Me.btnPaste.AutoSize = True
        Me.btnPaste.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPaste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPaste.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaste.Location = New System.Drawing.Point(175, 87)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(36, 34)
        Me.btnPaste.TabIndex = 13
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.AutoSize = True
        Me.btnCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCopy.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(175, 47)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(36, 34)
        Me.btnCopy.TabIndex = 8
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnEscape
        '
        Me.btnEscape.AutoSize = True
        Me.btnEscape.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnEscape.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEscape.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEscape.Location = New System.Drawing.Point(175, 7)
        Me.btnEscape.Name = "btnEscape"
        Me.btnEscape.Size = New System.Drawing.Size(36, 34)
        Me.btnEscape.TabIndex = 3
        Me.btnEscape.Text = "ESC"
        Me.btnEscape.UseVisualStyleBackColor = True
        '
        'btnIgual
        '
        Me.btnIgual.AutoSize = True
        Me.btnIgual.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnIgual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnIgual.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIgual.Location = New System.Drawing.Point(175, 127)
        Me.btnIgual.Name = "btnIgual"
        Me.TableLayoutPanel1.SetRowSpan(Me.btnIgual, 2)
        Me.btnIgual.Size = New System.Drawing.Size(36, 74)
        Me.btnIgual.TabIndex = 22
        Me.btnIgual.Text = "="
        Me.btnIgual.UseVisualStyleBackColor = True
        '
        'btnResta
        '
        Me.btnResta.AutoSize = True
        Me.btnResta.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnResta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnResta.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResta.Location = New System.Drawing.Point(133, 167)
        Me.btnResta.Name = "btnResta"
        Me.btnResta.Size = New System.Drawing.Size(36, 34)
        Me.btnResta.TabIndex = 21
        Me.btnResta.Text = "-"
        Me.btnResta.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.AutoSize = True
        Me.btn3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn3.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(91, 167)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(36, 34)
        Me.btn3.TabIndex = 20
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.AutoSize = True
        Me.btn2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn2.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(49, 167)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(36, 34)
        Me.btn2.TabIndex = 19
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.AutoSize = True
        Me.btn1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn1.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(7, 167)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(36, 34)
        Me.btn1.TabIndex = 18
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.AutoSize = True
        Me.btnBack.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBack.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(7, 207)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(36, 36)
        Me.btnBack.TabIndex = 23
        Me.btnBack.Text = "←"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnMultiplicacion
        '
        Me.btnMultiplicacion.AutoSize = True
        Me.btnMultiplicacion.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnMultiplicacion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMultiplicacion.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiplicacion.Location = New System.Drawing.Point(133, 127)
        Me.btnMultiplicacion.Name = "btnMultiplicacion"
        Me.btnMultiplicacion.Size = New System.Drawing.Size(36, 34)
        Me.btnMultiplicacion.TabIndex = 17
        Me.btnMultiplicacion.Text = "*"
        Me.btnMultiplicacion.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.AutoSize = True
        Me.btn6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn6.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(91, 127)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(36, 34)
        Me.btn6.TabIndex = 16
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.AutoSize = True
        Me.btn5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn5.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(49, 127)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(36, 34)
        Me.btn5.TabIndex = 15
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.AutoSize = True
        Me.btn4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn4.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(7, 127)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(36, 34)
        Me.btn4.TabIndex = 14
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.AutoSize = True
        Me.btnClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClear.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(133, 47)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(36, 34)
        Me.btnClear.TabIndex = 7
        Me.btnClear.Text = "C"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnDivision
        '
        Me.btnDivision.AutoSize = True
        Me.btnDivision.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnDivision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDivision.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDivision.Location = New System.Drawing.Point(133, 87)
        Me.btnDivision.Name = "btnDivision"
        Me.btnDivision.Size = New System.Drawing.Size(36, 34)
        Me.btnDivision.TabIndex = 12
        Me.btnDivision.Text = "/"
        Me.btnDivision.UseVisualStyleBackColor = True
        '
        'btn9
        '
        Me.btn9.AutoSize = True
        Me.btn9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn9.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(91, 87)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(36, 34)
        Me.btn9.TabIndex = 11
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.AutoSize = True
        Me.btn8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn8.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(49, 87)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(36, 34)
        Me.btn8.TabIndex = 10
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.AutoSize = True
        Me.btn7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn7.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(7, 87)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(36, 34)
        Me.btn7.TabIndex = 9
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'PanelLabels
        '
        Me.PanelLabels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelLabels.Controls.Add(Me.txtOperaciones)
        Me.PanelLabels.Controls.Add(Me.lblOperacion)
        Me.PanelLabels.Controls.Add(Me.lblResultado)
        Me.PanelLabels.Controls.Add(Me.lblComentario)
        Me.PanelLabels.Controls.Add(Me.lblClave)
        Me.PanelLabels.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLabels.Location = New System.Drawing.Point(0, 0)
        Me.PanelLabels.Name = "PanelLabels"
        Me.PanelLabels.Size = New System.Drawing.Size(218, 198)
        Me.PanelLabels.TabIndex = 20
        '
        'txtOperaciones
        '
        Me.txtOperaciones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtOperaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOperaciones.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperaciones.Location = New System.Drawing.Point(0, 38)
        Me.txtOperaciones.Multiline = True
        Me.txtOperaciones.Name = "txtOperaciones"
        Me.txtOperaciones.ReadOnly = True
        Me.txtOperaciones.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOperaciones.Size = New System.Drawing.Size(216, 75)
        Me.txtOperaciones.TabIndex = 2
        Me.txtOperaciones.TabStop = False
        Me.txtOperaciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOperacion
        '
        Me.lblOperacion.BackColor = System.Drawing.Color.White
        Me.lblOperacion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOperacion.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblOperacion.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOperacion.Location = New System.Drawing.Point(0, 113)
        Me.lblOperacion.Name = "lblOperacion"
        Me.lblOperacion.Padding = New System.Windows.Forms.Padding(4)
        Me.lblOperacion.Size = New System.Drawing.Size(216, 47)
        Me.lblOperacion.TabIndex = 3
        Me.lblOperacion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblResultado
        '
        Me.lblResultado.BackColor = System.Drawing.Color.White
        Me.lblResultado.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResultado.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblResultado.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultado.Location = New System.Drawing.Point(0, 160)
        Me.lblResultado.Name = "lblResultado"
        Me.lblResultado.Size = New System.Drawing.Size(216, 36)
        Me.lblResultado.TabIndex = 4
        Me.lblResultado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblComentario
        '
        Me.lblComentario.AutoSize = True
        Me.lblComentario.BackColor = System.Drawing.Color.Transparent
        Me.lblComentario.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblComentario.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComentario.ForeColor = System.Drawing.Color.Blue
        Me.lblComentario.Location = New System.Drawing.Point(-5, 18)
        Me.lblComentario.Name = "lblComentario"
        Me.lblComentario.Padding = New System.Windows.Forms.Padding(4)
        Me.lblComentario.Size = New System.Drawing.Size(71, 21)
        Me.lblComentario.TabIndex = 1
        Me.lblComentario.Text = "Comentario"
        Me.toolTipComentario.SetToolTip(Me.lblComentario, vbCrLf)
        '
        'lblClave
        '
        Me.lblClave.BackColor = System.Drawing.Color.White
        Me.lblClave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClave.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblClave.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClave.Location = New System.Drawing.Point(0, 0)
        Me.lblClave.Name = "lblClave"
        Me.lblClave.Padding = New System.Windows.Forms.Padding(4)
        Me.lblClave.Size = New System.Drawing.Size(216, 38)
        Me.lblClave.TabIndex = 0
        Me.lblClave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelContenedor
        '
        Me.PanelContenedor.BackColor = System.Drawing.Color.White
        Me.PanelContenedor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelContenedor.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelContenedor.Controls.Add(Me.PanelLabels)
        Me.PanelContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 0)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Size = New System.Drawing.Size(220, 450)
        Me.PanelContenedor.TabIndex = 22
        '
        'toolTipComentario
        '
        '
        'frmCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(220, 450)
        Me.Controls.Add(Me.PanelContenedor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalc"
        Me.Text = "Calculator"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelLabels.ResumeLayout(False)
        Me.PanelLabels.PerformLayout()
        Me.PanelContenedor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnIgual As System.Windows.Forms.Button
    Friend WithEvents btnResta As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnMultiplicacion As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDivision As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents PanelLabels As System.Windows.Forms.Panel
    Friend WithEvents lblResultado As System.Windows.Forms.Label
    Friend WithEvents lblOperacion As System.Windows.Forms.Label
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnEscape As System.Windows.Forms.Button
    Friend WithEvents PanelContenedor As System.Windows.Forms.Panel
    Friend WithEvents lblClave As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btnSeparadorDecimal As System.Windows.Forms.Button
    Friend WithEvents btnSuma As System.Windows.Forms.Button
    Friend WithEvents btnParCe As System.Windows.Forms.Button
    Friend WithEvents btnParAb As System.Windows.Forms.Button
    Friend WithEvents btnHistorial As System.Windows.Forms.Button
    Friend WithEvents btnComentario As System.Windows.Forms.Button
    Friend WithEvents txtOperaciones As System.Windows.Forms.TextBox
    Friend WithEvents lblComentario As System.Windows.Forms.Label
    Friend WithEvents toolTipComentario As System.Windows.Forms.ToolTip
    Friend WithEvents btnClearExpresion As System.Windows.Forms.Button
    Friend WithEvents btnListaClaves As System.Windows.Forms.Button
    Friend WithEvents toolTipBoton As System.Windows.Forms.ToolTip
End Class
