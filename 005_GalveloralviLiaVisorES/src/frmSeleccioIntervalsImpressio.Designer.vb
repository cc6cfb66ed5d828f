<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeleccioIntervalsImpressio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeleccioIntervalsImpressio))
        Me.lblExplicacio = New System.Windows.Forms.Label()
        Me.txtIntervals = New System.Windows.Forms.TextBox()
        Me.lblIntervals = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llistaPagines = New System.Windows.Forms.CheckedListBox()
        Me.btnAcceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblExplicacio
        '
        Me.lblExplicacio.Location = New System.Drawing.Point(12, 26)
        Me.lblExplicacio.Name = "lblExplicacio"
        Me.lblExplicacio.Size = New System.Drawing.Size(307, 78)
        Me.lblExplicacio.TabIndex = 0
        Me.lblExplicacio.Text = resources.GetString("lblExplicacio.Text")
        '
        'txtIntervals
        '
        Me.txtIntervals.Location = New System.Drawing.Point(327, 46)
        Me.txtIntervals.Name = "txtIntervals"
        Me.txtIntervals.Size = New System.Drawing.Size(285, 20)
        Me.txtIntervals.TabIndex = 1
        '
        'lblIntervals
        '
        Me.lblIntervals.AutoSize = True
        Me.lblIntervals.Location = New System.Drawing.Point(325, 28)
        Me.lblIntervals.Name = "lblIntervals"
        Me.lblIntervals.Size = New System.Drawing.Size(111, 13)
        Me.lblIntervals.TabIndex = 2
        Me.lblIntervals.Text = "Intervalos de páginas:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.llistaPagines)
        Me.Panel1.Location = New System.Drawing.Point(15, 107)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 219)
        Me.Panel1.TabIndex = 3
        '
        'llistaPagines
        '
        Me.llistaPagines.CheckOnClick = True
        Me.llistaPagines.ColumnWidth = 180
        Me.llistaPagines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llistaPagines.FormattingEnabled = True
        Me.llistaPagines.Location = New System.Drawing.Point(0, 0)
        Me.llistaPagines.MultiColumn = True
        Me.llistaPagines.Name = "llistaPagines"
        Me.llistaPagines.Size = New System.Drawing.Size(597, 219)
        Me.llistaPagines.TabIndex = 1
        Me.llistaPagines.ThreeDCheckBoxes = True
        '
        'btnAcceptar
        '
        Me.btnAcceptar.Image = My.Resources.Resources.Acceptar
        Me.btnAcceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAcceptar.Location = New System.Drawing.Point(440, 342)
        Me.btnAcceptar.Name = "btnAcceptar"
        Me.btnAcceptar.Size = New System.Drawing.Size(80, 23)
        Me.btnAcceptar.TabIndex = 10
        Me.btnAcceptar.Text = "&Aceptar"
        Me.btnAcceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAcceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = My.Resources.Resources.Cancelar
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(532, 342)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(80, 23)
        Me.btnCancelar.TabIndex = 9
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'frmSeleccioIntervalsImpressio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 376)
        Me.Controls.Add(Me.btnAcceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblIntervals)
        Me.Controls.Add(Me.txtIntervals)
        Me.Controls.Add(Me.lblExplicacio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSeleccioIntervalsImpressio"
        Me.Text = "Selección de los intervalos de impresión"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExplicacio As System.Windows.Forms.Label
    Friend WithEvents txtIntervals As System.Windows.Forms.TextBox
    Friend WithEvents lblIntervals As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents llistaPagines As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAcceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
