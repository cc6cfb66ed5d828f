Namespace Global.BradeTo.D2.Depuracion.Controles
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
        Me.splitContenidor = New System.Windows.Forms.SplitContainer
        Me.netTramitVisor = New Galvelor.AlviLia.NetTramitNet.NetTramitNet
        Me.lvResultados = New System.Windows.Forms.ListView
        Me.colTipo = New System.Windows.Forms.ColumnHeader
        Me.colCodigo = New System.Windows.Forms.ColumnHeader
        Me.colDescripcion = New System.Windows.Forms.ColumnHeader
        Me.pnlCabecera = New System.Windows.Forms.Panel
        Me.lblResumen = New System.Windows.Forms.Label
        Me.btnValidar = New System.Windows.Forms.Button
        Me.btnCerrar = New System.Windows.Forms.Button
        Me.splitContenidor.Panel1.SuspendLayout()
        Me.splitContenidor.Panel2.SuspendLayout()
        Me.splitContenidor.SuspendLayout()
        Me.pnlCabecera.SuspendLayout()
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
        Me.splitContenidor.Panel2.Controls.Add(Me.lvResultados)
        Me.splitContenidor.Panel2.Controls.Add(Me.pnlCabecera)
        Me.splitContenidor.Size = New System.Drawing.Size(958, 378)
        Me.splitContenidor.SplitterDistance = 240
        Me.splitContenidor.TabIndex = 0
        '
        'netTramitVisor
        '
        Me.netTramitVisor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.netTramitVisor.Location = New System.Drawing.Point(0, 0)
        Me.netTramitVisor.Name = "netTramitVisor"
        Me.netTramitVisor.TabIndex = 0
        '
        'lvResultados
        '
        Me.lvResultados.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTipo, Me.colCodigo, Me.colDescripcion})
        Me.lvResultados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvResultados.FullRowSelect = True
        Me.lvResultados.Name = "lvResultados"
        Me.lvResultados.TabIndex = 1
        Me.lvResultados.View = System.Windows.Forms.View.Details
        '
        Me.colTipo.Text = "Validación"
        Me.colTipo.Width = 100
        Me.colCodigo.Text = "Código"
        Me.colCodigo.Width = 90
        Me.colDescripcion.Text = "Descripción"
        Me.colDescripcion.Width = 700
        '
        'pnlCabecera
        '
        Me.pnlCabecera.Controls.Add(Me.lblResumen)
        Me.pnlCabecera.Controls.Add(Me.btnValidar)
        Me.pnlCabecera.Controls.Add(Me.btnCerrar)
        Me.pnlCabecera.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCabecera.Name = "pnlCabecera"
        Me.pnlCabecera.Size = New System.Drawing.Size(958, 26)
        Me.pnlCabecera.TabIndex = 0
        '
        'lblResumen
        '
        Me.lblResumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResumen.Name = "lblResumen"
        Me.lblResumen.Text = "Resultado de las validaciones"
        Me.lblResumen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnValidar
        '
        Me.btnValidar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnValidar.Name = "btnValidar"
        Me.btnValidar.Size = New System.Drawing.Size(90, 26)
        Me.btnValidar.Text = "Validar"
        '
        'btnCerrar
        '
        Me.btnCerrar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(70, 26)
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
        Me.pnlCabecera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splitContenidor As System.Windows.Forms.SplitContainer
    Friend WithEvents netTramitVisor As Galvelor.AlviLia.NetTramitNet.NetTramitNet
    Friend WithEvents lvResultados As System.Windows.Forms.ListView
    Friend WithEvents colTipo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCodigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescripcion As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlCabecera As System.Windows.Forms.Panel
    Friend WithEvents lblResumen As System.Windows.Forms.Label
    Friend WithEvents btnValidar As System.Windows.Forms.Button
    Friend WithEvents btnCerrar As System.Windows.Forms.Button

End Class
End Namespace
