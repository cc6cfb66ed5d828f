Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.CallType

Namespace ControlesPopUps
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAjudaCamp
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
        Me.components = New System.ComponentModel.Container
        Me.txtCodiClau = New System.Windows.Forms.TextBox
        Me.txtDescripcio = New System.Windows.Forms.TextBox
        Me.txtAjuda = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSortir = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtRangMaxim = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRangMinim = New System.Windows.Forms.TextBox
        Me.ErrorProviderRangNoValid = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnAcceptar = New System.Windows.Forms.Button
        Me.btnModificar = New System.Windows.Forms.Button
        Me.lblRangNoValid = New System.Windows.Forms.Label
        Me.lblLongitudNoValida = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtLongMaximo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ErrorProviderLongitudNoValida = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProviderRangNoValid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProviderLongitudNoValida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCodiClau
        '
        Me.txtCodiClau.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiClau.Location = New System.Drawing.Point(96, 5)
        Me.txtCodiClau.Name = "txtCodiClau"
        Me.txtCodiClau.ReadOnly = True
        Me.txtCodiClau.Size = New System.Drawing.Size(106, 20)
        Me.txtCodiClau.TabIndex = 0
        Me.txtCodiClau.TabStop = False
        '
        'txtDescripcio
        '
        Me.txtDescripcio.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescripcio.Location = New System.Drawing.Point(1, 51)
        Me.txtDescripcio.Multiline = True
        Me.txtDescripcio.Name = "txtDescripcio"
        Me.txtDescripcio.ReadOnly = True
        Me.txtDescripcio.Size = New System.Drawing.Size(337, 100)
        Me.txtDescripcio.TabIndex = 1
        Me.txtDescripcio.TabStop = False
        '
        'txtAjuda
        '
        Me.txtAjuda.BackColor = System.Drawing.SystemColors.Window
        Me.txtAjuda.Location = New System.Drawing.Point(1, 173)
        Me.txtAjuda.Multiline = True
        Me.txtAjuda.Name = "txtAjuda"
        Me.txtAjuda.ReadOnly = True
        Me.txtAjuda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAjuda.Size = New System.Drawing.Size(337, 152)
        Me.txtAjuda.TabIndex = 2
        Me.txtAjuda.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Código de clave:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Descripción:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ayuda:"
        '
        'btnSortir
        '
        Me.btnSortir.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSortir.Location = New System.Drawing.Point(254, 466)
        Me.btnSortir.Name = "btnSortir"
        Me.btnSortir.Size = New System.Drawing.Size(75, 23)
        Me.btnSortir.TabIndex = 6
        Me.btnSortir.Text = "Salir"
        Me.btnSortir.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRangMaxim)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtRangMinim)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 341)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 51)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rango"
        '
        'txtRangMaxim
        '
        Me.txtRangMaxim.BackColor = System.Drawing.SystemColors.Window
        Me.txtRangMaxim.Location = New System.Drawing.Point(198, 19)
        Me.txtRangMaxim.Name = "txtRangMaxim"
        Me.txtRangMaxim.ReadOnly = True
        Me.txtRangMaxim.Size = New System.Drawing.Size(77, 20)
        Me.txtRangMaxim.TabIndex = 3
        Me.txtRangMaxim.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(149, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Máximo"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Mínimo"
        '
        'txtRangMinim
        '
        Me.txtRangMinim.BackColor = System.Drawing.SystemColors.Window
        Me.txtRangMinim.Location = New System.Drawing.Point(54, 19)
        Me.txtRangMinim.Name = "txtRangMinim"
        Me.txtRangMinim.ReadOnly = True
        Me.txtRangMinim.Size = New System.Drawing.Size(77, 20)
        Me.txtRangMinim.TabIndex = 0
        Me.txtRangMinim.TabStop = False
        '
        'ErrorProviderRangNoValid
        '
        Me.ErrorProviderRangNoValid.ContainerControl = Me
        '
        'btnAcceptar
        '
        Me.btnAcceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAcceptar.Location = New System.Drawing.Point(55, 466)
        Me.btnAcceptar.Name = "btnAcceptar"
        Me.btnAcceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAcceptar.TabIndex = 8
        Me.btnAcceptar.Text = "Aceptar"
        Me.btnAcceptar.UseVisualStyleBackColor = True
        '
        'btnModificar
        '
        Me.btnModificar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnModificar.Location = New System.Drawing.Point(201, 466)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(75, 23)
        Me.btnModificar.TabIndex = 9
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.UseVisualStyleBackColor = True
        '
        'lblRangNoValid
        '
        Me.lblRangNoValid.AutoSize = True
        Me.lblRangNoValid.Location = New System.Drawing.Point(101, 331)
        Me.lblRangNoValid.Name = "lblRangNoValid"
        Me.lblRangNoValid.Size = New System.Drawing.Size(100, 13)
        Me.lblRangNoValid.TabIndex = 10
        Me.lblRangNoValid.Text = "Rango no válido     "
        '
        'lblLongitudNoValida
        '
        Me.lblLongitudNoValida.AutoSize = True
        Me.lblLongitudNoValida.Location = New System.Drawing.Point(102, 395)
        Me.lblLongitudNoValida.Name = "lblLongitudNoValida"
        Me.lblLongitudNoValida.Size = New System.Drawing.Size(94, 13)
        Me.lblLongitudNoValida.TabIndex = 12
        Me.lblLongitudNoValida.Text = "Longitud no válida"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtLongMaximo)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 405)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(337, 51)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Longitud"
        '
        'txtLongMaximo
        '
        Me.txtLongMaximo.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongMaximo.Location = New System.Drawing.Point(59, 19)
        Me.txtLongMaximo.Name = "txtLongMaximo"
        Me.txtLongMaximo.ReadOnly = True
        Me.txtLongMaximo.Size = New System.Drawing.Size(77, 20)
        Me.txtLongMaximo.TabIndex = 3
        Me.txtLongMaximo.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Máximo"
        '
        'ErrorProviderLongitudNoValida
        '
        Me.ErrorProviderLongitudNoValida.ContainerControl = Me
        '
        'frmAjudaCamp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(341, 507)
        Me.Controls.Add(Me.lblLongitudNoValida)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblRangNoValid)
        Me.Controls.Add(Me.btnModificar)
        Me.Controls.Add(Me.btnAcceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSortir)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAjuda)
        Me.Controls.Add(Me.txtDescripcio)
        Me.Controls.Add(Me.txtCodiClau)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAjudaCamp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProviderRangNoValid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProviderLongitudNoValida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCodiClau As System.Windows.Forms.TextBox
    Friend WithEvents txtDescripcio As System.Windows.Forms.TextBox
    Friend WithEvents txtAjuda As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSortir As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRangMaxim As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRangMinim As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProviderRangNoValid As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents btnAcceptar As System.Windows.Forms.Button
    Friend WithEvents lblRangNoValid As System.Windows.Forms.Label
    Friend WithEvents lblLongitudNoValida As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLongMaximo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ErrorProviderLongitudNoValida As System.Windows.Forms.ErrorProvider

End Class
End Namespace
