<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAjudaEpigraf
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
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.txtAjuda = New System.Windows.Forms.TextBox()
        Me.btnAcceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtNom
        '
        Me.txtNom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNom.BackColor = System.Drawing.SystemColors.Control
        Me.txtNom.Location = New System.Drawing.Point(10, 12)
        Me.txtNom.Multiline = True
        Me.txtNom.Name = "txtNom"
        Me.txtNom.ReadOnly = True
        Me.txtNom.Size = New System.Drawing.Size(471, 20)
        Me.txtNom.TabIndex = 1
        Me.txtNom.TabStop = False
        Me.txtNom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAjuda
        '
        Me.txtAjuda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAjuda.BackColor = System.Drawing.SystemColors.Window
        Me.txtAjuda.Location = New System.Drawing.Point(10, 38)
        Me.txtAjuda.Multiline = True
        Me.txtAjuda.Name = "txtAjuda"
        Me.txtAjuda.ReadOnly = True
        Me.txtAjuda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAjuda.Size = New System.Drawing.Size(471, 326)
        Me.txtAjuda.TabIndex = 2
        Me.txtAjuda.TabStop = False
        '
        'btnAcceptar
        '
        Me.btnAcceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAcceptar.Location = New System.Drawing.Point(210, 389)
        Me.btnAcceptar.Name = "btnAcceptar"
        Me.btnAcceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAcceptar.TabIndex = 8
        Me.btnAcceptar.Text = "Aceptar"
        Me.btnAcceptar.UseVisualStyleBackColor = True
        '
        'frmAjudaEpigraf
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(494, 433)
        Me.Controls.Add(Me.btnAcceptar)
        Me.Controls.Add(Me.txtAjuda)
        Me.Controls.Add(Me.txtNom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAjudaEpigraf"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtAjuda As System.Windows.Forms.TextBox
    Friend WithEvents btnAcceptar As System.Windows.Forms.Button

End Class
