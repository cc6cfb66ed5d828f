<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CampExplorer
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
        Me.treeExplorer = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'treeExplorer
        '
        Me.treeExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeExplorer.FullRowSelect = True
        Me.treeExplorer.HideSelection = False
        Me.treeExplorer.Location = New System.Drawing.Point(0, 0)
        Me.treeExplorer.Name = "treeExplorer"
        Me.treeExplorer.ShowLines = False
        Me.treeExplorer.Size = New System.Drawing.Size(150, 150)
        Me.treeExplorer.TabIndex = 0
        '
        'CampExplorer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.treeExplorer)
        Me.Name = "CampExplorer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents treeExplorer As System.Windows.Forms.TreeView

End Class
