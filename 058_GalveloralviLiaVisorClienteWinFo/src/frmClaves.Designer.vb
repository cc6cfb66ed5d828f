<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClaves
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelControles = New System.Windows.Forms.Panel
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.panelBotones = New System.Windows.Forms.Panel
        Me.btnCopiarValorClave = New System.Windows.Forms.Button
        Me.colOrdre = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOperacio = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colResultat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.panelControles.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelControles
        '
        Me.panelControles.Controls.Add(Me.DataGridView1)
        Me.panelControles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelControles.Location = New System.Drawing.Point(0, 0)
        Me.panelControles.Name = "panelControles"
        Me.panelControles.Size = New System.Drawing.Size(484, 375)
        Me.panelControles.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOrdre, Me.colOperacio, Me.colResultat})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(484, 375)
        Me.DataGridView1.TabIndex = 29
        '
        'panelBotones
        '
        Me.panelBotones.Controls.Add(Me.btnCopiarValorClave)
        Me.panelBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelBotones.Location = New System.Drawing.Point(0, 375)
        Me.panelBotones.Name = "panelBotones"
        Me.panelBotones.Size = New System.Drawing.Size(484, 46)
        Me.panelBotones.TabIndex = 1
        '
        'btnCopiarValorClave
        '
        Me.btnCopiarValorClave.Image = My.Resources.Resources.CopiarValorClau
        Me.btnCopiarValorClave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopiarValorClave.Location = New System.Drawing.Point(360, 11)
        Me.btnCopiarValorClave.Name = "btnCopiarValorClave"
        Me.btnCopiarValorClave.Size = New System.Drawing.Size(100, 23)
        Me.btnCopiarValorClave.TabIndex = 13
        Me.btnCopiarValorClave.Text = "&Copiar valor"
        Me.btnCopiarValorClave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCopiarValorClave.UseVisualStyleBackColor = True
        '
        'colOrdre
        '
        Me.colOrdre.HeaderText = "Código"
        Me.colOrdre.Name = "colOrdre"
        Me.colOrdre.ReadOnly = True
        Me.colOrdre.Width = 50
        '
        'colOperacio
        '
        Me.colOperacio.HeaderText = "Descripción"
        Me.colOperacio.Name = "colOperacio"
        Me.colOperacio.ReadOnly = True
        Me.colOperacio.Width = 300
        '
        'colResultat
        '
        Me.colResultat.HeaderText = "Valor"
        Me.colResultat.Name = "colResultat"
        Me.colResultat.ReadOnly = True
        '
        'frmClaves
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 421)
        Me.Controls.Add(Me.panelControles)
        Me.Controls.Add(Me.panelBotones)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClaves"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Lista de claves"
        Me.panelControles.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelControles As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents panelBotones As System.Windows.Forms.Panel
    Friend WithEvents btnCopiarValorClave As System.Windows.Forms.Button
    Friend WithEvents colOrdre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOperacio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResultat As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
