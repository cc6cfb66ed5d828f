<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaginaExplorer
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaginaExplorer))
        Me.treeExplorer = New System.Windows.Forms.TreeView()
        Me.ilSolutionTree = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'treeExplorer
        '
        Me.treeExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeExplorer.FullRowSelect = True
        Me.treeExplorer.HideSelection = False
        Me.treeExplorer.ImageList = Me.ilSolutionTree
        Me.treeExplorer.Location = New System.Drawing.Point(0, 0)
        Me.treeExplorer.Name = "treeExplorer"
        Me.treeExplorer.ShowLines = False
        Me.treeExplorer.Size = New System.Drawing.Size(150, 150)
        Me.treeExplorer.TabIndex = 0
        '
        'ilSolutionTree
        '
        Me.ilSolutionTree.ImageStream = CType(resources.GetObject("ilSolutionTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilSolutionTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ilSolutionTree.Images.SetKeyName(0, "CBA_codigo.jpg")
        '
        'PaginaExplorer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.treeExplorer)
        Me.Name = "PaginaExplorer"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents treeExplorer As System.Windows.Forms.TreeView

    Private WithEvents ilSolutionTree As System.Windows.Forms.ImageList
End Class
