Namespace Rejilla.Agrupaciones
	Partial Friend NotInheritable Class ArbolAgrupacion
		Inherits System.Windows.Forms.TreeView

		'Requerido por el Diseñador de Windows Forms
		Private components As System.ComponentModel.IContainer

		'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
		'Se puede modificar usando el Diseñador de Windows Forms.  
		'No lo modifique con el editor de código.
		Private Sub InitializeComponent()
			Me.components = New System.ComponentModel.Container()
			Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArbolAgrupacion))
			Me.MenuContextual = New System.Windows.Forms.ContextMenuStrip(Me.components)
			Me.MenuAscendente = New System.Windows.Forms.ToolStripMenuItem
			Me.MenuDescendente = New System.Windows.Forms.ToolStripMenuItem
			Me.MenuSeparador = New System.Windows.Forms.ToolStripSeparator
			Me.MenuQuitar = New System.Windows.Forms.ToolStripMenuItem
			Me.MenuContextual.SuspendLayout()
			Me.SuspendLayout()
			'
			'MenuContextual
			'
			Me.MenuContextual.AccessibleDescription = Nothing
			Me.MenuContextual.AccessibleName = Nothing
			resources.ApplyResources(Me.MenuContextual, "MenuContextual")
			Me.MenuContextual.BackgroundImage = Nothing
			Me.MenuContextual.Font = Nothing
			Me.MenuContextual.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAscendente, Me.MenuDescendente, Me.MenuSeparador, Me.MenuQuitar})
			Me.MenuContextual.Name = "MenuContextual"
			'
			'MenuAscendente
			'
			Me.MenuAscendente.AccessibleDescription = Nothing
			Me.MenuAscendente.AccessibleName = Nothing
			resources.ApplyResources(Me.MenuAscendente, "MenuAscendente")
			Me.MenuAscendente.BackgroundImage = Nothing
			Me.MenuAscendente.Name = "MenuAscendente"
			Me.MenuAscendente.ShortcutKeyDisplayString = Nothing
			'
			'MenuDescendente
			'
			Me.MenuDescendente.AccessibleDescription = Nothing
			Me.MenuDescendente.AccessibleName = Nothing
			resources.ApplyResources(Me.MenuDescendente, "MenuDescendente")
			Me.MenuDescendente.BackgroundImage = Nothing
			Me.MenuDescendente.Name = "MenuDescendente"
			Me.MenuDescendente.ShortcutKeyDisplayString = Nothing
			'
			'MenuSeparador
			'
			Me.MenuSeparador.AccessibleDescription = Nothing
			Me.MenuSeparador.AccessibleName = Nothing
			resources.ApplyResources(Me.MenuSeparador, "MenuSeparador")
			Me.MenuSeparador.Name = "MenuSeparador"
			'
			'MenuQuitar
			'
			Me.MenuQuitar.AccessibleDescription = Nothing
			Me.MenuQuitar.AccessibleName = Nothing
			resources.ApplyResources(Me.MenuQuitar, "MenuQuitar")
			Me.MenuQuitar.BackgroundImage = Nothing
			Me.MenuQuitar.Name = "MenuQuitar"
			Me.MenuQuitar.ShortcutKeyDisplayString = Nothing
			'
			'ArbolAgrupacion
			'
			Me.AccessibleDescription = Nothing
			Me.AccessibleName = Nothing
			resources.ApplyResources(Me, "$this")
			Me.BackgroundImage = Nothing
			Me.Font = Nothing
			Me.MenuContextual.ResumeLayout(False)
			Me.ResumeLayout(False)

		End Sub
		Friend WithEvents MenuContextual As System.Windows.Forms.ContextMenuStrip
		Friend WithEvents MenuAscendente As System.Windows.Forms.ToolStripMenuItem
		Friend WithEvents MenuDescendente As System.Windows.Forms.ToolStripMenuItem
		Friend WithEvents MenuSeparador As System.Windows.Forms.ToolStripSeparator
		Friend WithEvents MenuQuitar As System.Windows.Forms.ToolStripMenuItem
	End Class
End Namespace
