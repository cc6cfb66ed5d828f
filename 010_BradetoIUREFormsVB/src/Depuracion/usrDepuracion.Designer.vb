Namespace Global.Bradeto.IURE.Depuracion.Controles

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrDepuracion
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.splitContenidor = New System.Windows.Forms.SplitContainer()
        Me.netTramitVisor = New Galvelor.AlviLia.NetTramitNet.NetTramitNet()
        Me.dgvResultados = New System.Windows.Forms.DataGridView()
        Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCodigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblResumen = New System.Windows.Forms.Label()
        Me.btnValidar = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.splitContenidor.Panel1.SuspendLayout()
        Me.splitContenidor.Panel2.SuspendLayout()
        Me.splitContenidor.SuspendLayout()
        CType(Me.dgvResultados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContenidor
        '
        Me.splitContenidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContenidor.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitContenidor.Location = New System.Drawing.Point(0, 0)
        Me.splitContenidor.Name = "splitContenidor"
        Me.splitContenidor.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitContenidor.Panel1.Controls.Add(Me.netTramitVisor)
        Me.splitContenidor.Panel2.Controls.Add(Me.dgvResultados)
        Me.splitContenidor.Panel2.Controls.Add(Me.Panel1)
        Me.splitContenidor.Size = New System.Drawing.Size(958, 378)
        Me.splitContenidor.SplitterDistance = 230
        Me.splitContenidor.SplitterWidth = 2
        Me.splitContenidor.TabIndex = 0
        '
        'netTramitVisor
        '
        Me.netTramitVisor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.netTramitVisor.Location = New System.Drawing.Point(0, 0)
        Me.netTramitVisor.MostrarMenu = False
        Me.netTramitVisor.MostrarToolbar = True
        Me.netTramitVisor.Name = "netTramitVisor"
        Me.netTramitVisor.Size = New System.Drawing.Size(958, 230)
        Me.netTramitVisor.TabIndex = 0
        Me.netTramitVisor.TabStop = False
        '
        'dgvResultados
        '
        Me.dgvResultados.AllowUserToAddRows = False
        Me.dgvResultados.AllowUserToDeleteRows = False
        Me.dgvResultados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvResultados.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTipo, Me.colCodigo, Me.colDescripcion})
        Me.dgvResultados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResultados.Name = "dgvResultados"
        Me.dgvResultados.ReadOnly = True
        Me.dgvResultados.RowHeadersVisible = False
        Me.dgvResultados.TabIndex = 1
        '
        'colTipo
        '
        Me.colTipo.FillWeight = 20.0!
        Me.colTipo.HeaderText = "Validación"
        Me.colTipo.Name = "colTipo"
        '
        'colCodigo
        '
        Me.colCodigo.FillWeight = 10.0!
        Me.colCodigo.HeaderText = "Código"
        Me.colCodigo.Name = "colCodigo"
        '
        'colDescripcion
        '
        Me.colDescripcion.FillWeight = 70.0!
        Me.colDescripcion.HeaderText = "Descripción"
        Me.colDescripcion.Name = "colDescripcion"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblResumen)
        Me.Panel1.Controls.Add(Me.btnValidar)
        Me.Panel1.Controls.Add(Me.btnCerrar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(958, 24)
        Me.Panel1.TabIndex = 0
        '
        'lblResumen
        '
        Me.lblResumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResumen.Name = "lblResumen"
        Me.lblResumen.Text = "Depuración de validaciones"
        Me.lblResumen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnValidar
        '
        Me.btnValidar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnValidar.Name = "btnValidar"
        Me.btnValidar.Size = New System.Drawing.Size(80, 24)
        Me.btnValidar.Text = "Validar"
        '
        'btnCerrar
        '
        Me.btnCerrar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(80, 24)
        Me.btnCerrar.Text = "Cerrar"
        '
        'usrDepuracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.splitContenidor)
        Me.Name = "usrDepuracion"
        Me.Size = New System.Drawing.Size(958, 378)
        Me.splitContenidor.Panel1.ResumeLayout(False)
        Me.splitContenidor.Panel2.ResumeLayout(False)
        Me.splitContenidor.ResumeLayout(False)
        CType(Me.dgvResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splitContenidor As System.Windows.Forms.SplitContainer
    Friend WithEvents netTramitVisor As Galvelor.AlviLia.NetTramitNet.NetTramitNet
    Friend WithEvents dgvResultados As System.Windows.Forms.DataGridView
    Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCodigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblResumen As System.Windows.Forms.Label
    Friend WithEvents btnValidar As System.Windows.Forms.Button
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
End Class

End Namespace
