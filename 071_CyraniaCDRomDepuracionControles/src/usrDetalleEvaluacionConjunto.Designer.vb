Partial Class usrDetalleEvaluacionConjunto
    Inherits System.Windows.Forms.UserControl

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtResultadoAnterior As System.Windows.Forms.TextBox
    Friend WithEvents txtResultadoActual As System.Windows.Forms.TextBox
    Friend WithEvents txtNoEvaluadas As System.Windows.Forms.TextBox
    Friend WithEvents lblConjunto As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblConjunto = New System.Windows.Forms.Label
        Me.txtResultadoAnterior = New System.Windows.Forms.TextBox
        Me.txtResultadoActual = New System.Windows.Forms.TextBox
        Me.txtNoEvaluadas = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblConjunto
        '
        Me.lblConjunto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConjunto.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblConjunto.Location = New System.Drawing.Point(0, 0)
        Me.lblConjunto.Name = "lblConjunto"
        Me.lblConjunto.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblConjunto.Size = New System.Drawing.Size(179, 28)
        Me.lblConjunto.TabIndex = 3
        Me.lblConjunto.Text = "Nombre conjunto"
        Me.lblConjunto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtResultadoAnterior
        '
        Me.txtResultadoAnterior.BackColor = System.Drawing.Color.White
        Me.txtResultadoAnterior.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtResultadoAnterior.Location = New System.Drawing.Point(179, 0)
        Me.txtResultadoAnterior.Name = "txtResultadoAnterior"
        Me.txtResultadoAnterior.ReadOnly = True
        Me.txtResultadoAnterior.Size = New System.Drawing.Size(31, 20)
        Me.txtResultadoAnterior.TabIndex = 4
        Me.txtResultadoAnterior.TabStop = False
        '
        'txtResultadoActual
        '
        Me.txtResultadoActual.BackColor = System.Drawing.Color.White
        Me.txtResultadoActual.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtResultadoActual.Location = New System.Drawing.Point(210, 0)
        Me.txtResultadoActual.Name = "txtResultadoActual"
        Me.txtResultadoActual.ReadOnly = True
        Me.txtResultadoActual.Size = New System.Drawing.Size(31, 20)
        Me.txtResultadoActual.TabIndex = 5
        Me.txtResultadoActual.TabStop = False
        '
        'txtNoEvaluadas
        '
        Me.txtNoEvaluadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtNoEvaluadas.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtNoEvaluadas.Location = New System.Drawing.Point(241, 0)
        Me.txtNoEvaluadas.Name = "txtNoEvaluadas"
        Me.txtNoEvaluadas.ReadOnly = True
        Me.txtNoEvaluadas.Size = New System.Drawing.Size(31, 20)
        Me.txtNoEvaluadas.TabIndex = 6
        Me.txtNoEvaluadas.TabStop = False
        '
        'usrDetalleEvaluacionConjunto
        '
        Me.Controls.Add(Me.lblConjunto)
        Me.Controls.Add(Me.txtResultadoAnterior)
        Me.Controls.Add(Me.txtResultadoActual)
        Me.Controls.Add(Me.txtNoEvaluadas)
        Me.Name = "usrDetalleEvaluacionConjunto"
        Me.Size = New System.Drawing.Size(272, 28)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
