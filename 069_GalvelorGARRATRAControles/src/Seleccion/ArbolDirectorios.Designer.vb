Namespace Seleccion
Partial Class ArbolDirectorios
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Arbol As System.Windows.Forms.TreeView
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents mnCrear As System.Windows.Forms.MenuItem
	Friend WithEvents mnRenombrar As System.Windows.Forms.MenuItem
	Friend WithEvents mnEliminar As System.Windows.Forms.MenuItem
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArbolDirectorios))
		Me.Arbol = New System.Windows.Forms.TreeView
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
		Me.mnCrear = New System.Windows.Forms.MenuItem
		Me.mnRenombrar = New System.Windows.Forms.MenuItem
		Me.mnEliminar = New System.Windows.Forms.MenuItem
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.SuspendLayout()
		'
		'Arbol
		'
		Me.Arbol.ContextMenu = Me.ContextMenu1
		resources.ApplyResources(Me.Arbol, "Arbol")
		Me.Arbol.HideSelection = False
		Me.Arbol.ImageList = Me.ImageList1
		Me.Arbol.Name = "Arbol"
		Me.Arbol.ShowRootLines = False
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnCrear, Me.mnRenombrar, Me.mnEliminar})
		'
		'mnCrear
		'
		Me.mnCrear.Index = 0
		resources.ApplyResources(Me.mnCrear, "mnCrear")
		'
		'mnRenombrar
		'
		Me.mnRenombrar.Index = 1
		resources.ApplyResources(Me.mnRenombrar, "mnRenombrar")
		'
		'mnEliminar
		'
		Me.mnEliminar.Index = 2
		resources.ApplyResources(Me.mnEliminar, "mnEliminar")
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList1.Images.SetKeyName(0, "")
		Me.ImageList1.Images.SetKeyName(1, "")
		'
		'ArbolDirectorios
		'
		Me.Controls.Add(Me.Arbol)
		Me.Name = "ArbolDirectorios"
		resources.ApplyResources(Me, "$this")
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
