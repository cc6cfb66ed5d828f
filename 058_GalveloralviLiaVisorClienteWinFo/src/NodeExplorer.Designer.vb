<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NodeExplorer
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NodeExplorer))
        Me.imatgesArbre = New System.Windows.Forms.ImageList(Me.components)
        Me.treeExplorer = New ArbreNavegacio
        Me.SuspendLayout()
        '
        'imatgesArbre
        '
        Me.imatgesArbre.ImageStream = CType(resources.GetObject("imatgesArbre.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imatgesArbre.TransparentColor = System.Drawing.Color.Transparent
        Me.imatgesArbre.Images.SetKeyName(0, "Folder.ico")
        Me.imatgesArbre.Images.SetKeyName(1, "UtilityText.ico")
        Me.imatgesArbre.Images.SetKeyName(2, "Ajuda.bmp")
        '
        'treeExplorer
        '
        Me.treeExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeExplorer.FullRowSelect = True
        Me.treeExplorer.HideSelection = False
        Me.treeExplorer.ImageIndex = 0
        Me.treeExplorer.ImageList = Me.imatgesArbre
        Me.treeExplorer.Location = New System.Drawing.Point(0, 0)
        Me.treeExplorer.Name = "treeExplorer"
        Me.treeExplorer.SelectedImageIndex = 0
        Me.treeExplorer.ShowLines = False
        Me.treeExplorer.Size = New System.Drawing.Size(150, 150)
        Me.treeExplorer.TabIndex = 1
        Me.treeExplorer.TabStop = False
        '
        'NodeExplorer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.treeExplorer)
        Me.Name = "NodeExplorer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imatgesArbre As System.Windows.Forms.ImageList
    Friend WithEvents treeExplorer As Galvelor.alviLia.Visor.ClienteWinForms.ArbreNavegacio

End Class
