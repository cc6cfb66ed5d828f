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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescripcio = New System.Windows.Forms.TextBox()
        Me.txtAjuda = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtValidacio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtValorDefecte = New System.Windows.Forms.TextBox()
        Me.lblRangNoValid = New System.Windows.Forms.Label()
        Me.btnSortir = New System.Windows.Forms.Button()
        Me.btnAcceptar = New System.Windows.Forms.Button()
        Me.btnModificar = New System.Windows.Forms.Button()
        Me.ErrorProviderRangNoValid = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProviderRangNoValid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 3
        '
        'txtDescripcio
        '
        Me.txtDescripcio.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescripcio.Location = New System.Drawing.Point(1, 28)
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
        Me.txtAjuda.Location = New System.Drawing.Point(1, 134)
        Me.txtAjuda.Multiline = True
        Me.txtAjuda.Name = "txtAjuda"
        Me.txtAjuda.ReadOnly = True
        Me.txtAjuda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAjuda.Size = New System.Drawing.Size(337, 170)
        Me.txtAjuda.TabIndex = 2
        Me.txtAjuda.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtValidacio)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtValorDefecte)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 320)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 72)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        '
        'txtValidacio
        '
        Me.txtValidacio.BackColor = System.Drawing.SystemColors.Window
        Me.txtValidacio.Location = New System.Drawing.Point(130, 19)
        Me.txtValidacio.Name = "txtValidacio"
        Me.txtValidacio.ReadOnly = True
        Me.txtValidacio.Size = New System.Drawing.Size(200, 20)
        Me.txtValidacio.TabIndex = 1
        Me.txtValidacio.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        '
        'txtValorDefecte
        '
        Me.txtValorDefecte.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorDefecte.Location = New System.Drawing.Point(130, 44)
        Me.txtValorDefecte.Name = "txtValorDefecte"
        Me.txtValorDefecte.ReadOnly = True
        Me.txtValorDefecte.Size = New System.Drawing.Size(200, 20)
        Me.txtValorDefecte.TabIndex = 3
        Me.txtValorDefecte.TabStop = False
        '
        'lblRangNoValid
        '
        Me.lblRangNoValid.Location = New System.Drawing.Point(3, 396)
        Me.lblRangNoValid.Name = "lblRangNoValid"
        Me.lblRangNoValid.Size = New System.Drawing.Size(315, 30)
        Me.lblRangNoValid.TabIndex = 10
        '
        'btnSortir
        '
        Me.btnSortir.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSortir.Location = New System.Drawing.Point(254, 432)
        Me.btnSortir.Name = "btnSortir"
        Me.btnSortir.Size = New System.Drawing.Size(75, 23)
        Me.btnSortir.TabIndex = 6
        Me.btnSortir.UseVisualStyleBackColor = True
        '
        'btnAcceptar
        '
        Me.btnAcceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAcceptar.Location = New System.Drawing.Point(55, 432)
        Me.btnAcceptar.Name = "btnAcceptar"
        Me.btnAcceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAcceptar.TabIndex = 8
        Me.btnAcceptar.UseVisualStyleBackColor = True
        '
        'btnModificar
        '
        Me.btnModificar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnModificar.Location = New System.Drawing.Point(160, 432)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(170, 23)
        Me.btnModificar.TabIndex = 9
        Me.btnModificar.UseVisualStyleBackColor = True
        '
        'ErrorProviderRangNoValid
        '
        Me.ErrorProviderRangNoValid.ContainerControl = Me
        '
        'frmAjudaCamp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(341, 463)
        Me.Controls.Add(Me.lblRangNoValid)
        Me.Controls.Add(Me.btnModificar)
        Me.Controls.Add(Me.btnAcceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSortir)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAjuda)
        Me.Controls.Add(Me.txtDescripcio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAjudaCamp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProviderRangNoValid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcio As System.Windows.Forms.TextBox
    Friend WithEvents txtAjuda As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtValidacio As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtValorDefecte As System.Windows.Forms.TextBox
    Friend WithEvents lblRangNoValid As System.Windows.Forms.Label
    Friend WithEvents btnSortir As System.Windows.Forms.Button
    Friend WithEvents btnAcceptar As System.Windows.Forms.Button
    Friend WithEvents btnModificar As System.Windows.Forms.Button
    Friend WithEvents ErrorProviderRangNoValid As System.Windows.Forms.ErrorProvider
End Class
