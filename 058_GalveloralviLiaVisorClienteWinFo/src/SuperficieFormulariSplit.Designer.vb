<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SuperficieFormulariSplit
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.splitContenidor = New System.Windows.Forms.SplitContainer()
        Me.splitContenidor.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContenidor
        '
        Me.splitContenidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContenidor.Location = New System.Drawing.Point(0, 0)
        Me.splitContenidor.Name = "splitContenidor"
        Me.splitContenidor.Panel1MinSize = 0
        Me.splitContenidor.Panel2MinSize = 0
        Me.splitContenidor.Size = New System.Drawing.Size(513, 346)
        Me.splitContenidor.SplitterDistance = 246
        Me.splitContenidor.SplitterWidth = 3
        Me.splitContenidor.TabIndex = 0
        '
        'SuperficieFormulariSplit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.splitContenidor)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "SuperficieFormulariSplit"
        Me.Size = New System.Drawing.Size(513, 346)
        Me.splitContenidor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splitContenidor As System.Windows.Forms.SplitContainer

End Class
