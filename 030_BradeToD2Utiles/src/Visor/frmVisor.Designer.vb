Namespace Global.BradeTo.D2.Visor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisor
    Inherits System.Windows.Forms.Form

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
        Me.picImagen = New System.Windows.Forms.PictureBox
        Me.barra = New System.Windows.Forms.ToolStrip
        Me.btnAnterior = New System.Windows.Forms.ToolStripButton
        Me.lblPagina = New System.Windows.Forms.ToolStripLabel
        Me.btnSiguiente = New System.Windows.Forms.ToolStripButton
        Me.barra.SuspendLayout()
        Me.SuspendLayout()
        '
        'picImagen
        '
        Me.picImagen.BackColor = System.Drawing.Color.Gray
        Me.picImagen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picImagen.Name = "picImagen"
        Me.picImagen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'barra
        '
        Me.barra.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAnterior, Me.lblPagina, Me.btnSiguiente})
        Me.barra.Name = "barra"
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Text = "< Anterior"
        Me.lblPagina.Name = "lblPagina"
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Text = "Siguiente >"
        '
        'frmVisor
        '
        Me.ClientSize = New System.Drawing.Size(700, 800)
        Me.Controls.Add(Me.picImagen)
        Me.Controls.Add(Me.barra)
        Me.Name = "frmVisor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.barra.ResumeLayout(False)
        Me.barra.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picImagen As System.Windows.Forms.PictureBox
    Friend WithEvents barra As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAnterior As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPagina As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnSiguiente As System.Windows.Forms.ToolStripButton

End Class
End Namespace
