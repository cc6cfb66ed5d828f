Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextoCadenaRich
    Inherits TextoBase

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextoCadenaRich))
        Me.ctlTexto = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CambiarFuenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambiarColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelContenedor.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.AccessibleDescription = Nothing
        Me.PanelContenedor.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelContenedor, "PanelContenedor")
        Me.PanelContenedor.BackgroundImage = Nothing
        Me.PanelContenedor.Controls.Add(Me.ctlTexto)
        Me.PanelContenedor.Font = Nothing
        Me.ToolTip1.SetToolTip(Me.PanelContenedor, resources.GetString("PanelContenedor.ToolTip"))
        '
        'ctlTexto
        '
        Me.ctlTexto.AccessibleDescription = Nothing
        Me.ctlTexto.AccessibleName = Nothing
        resources.ApplyResources(Me.ctlTexto, "ctlTexto")
        Me.ctlTexto.BackgroundImage = Nothing
        Me.ctlTexto.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ctlTexto.Font = Nothing
        Me.ctlTexto.Name = "ctlTexto"
        Me.ToolTip1.SetToolTip(Me.ctlTexto, resources.GetString("ctlTexto.ToolTip"))
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.AccessibleDescription = Nothing
        Me.ContextMenuStrip1.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.BackgroundImage = Nothing
        Me.ContextMenuStrip1.Font = Nothing
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambiarFuenteToolStripMenuItem, Me.CambiarColorToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'CambiarFuenteToolStripMenuItem
        '
        Me.CambiarFuenteToolStripMenuItem.AccessibleDescription = Nothing
        Me.CambiarFuenteToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CambiarFuenteToolStripMenuItem, "CambiarFuenteToolStripMenuItem")
        Me.CambiarFuenteToolStripMenuItem.BackgroundImage = Nothing
        Me.CambiarFuenteToolStripMenuItem.Name = "CambiarFuenteToolStripMenuItem"
        Me.CambiarFuenteToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'CambiarColorToolStripMenuItem
        '
        Me.CambiarColorToolStripMenuItem.AccessibleDescription = Nothing
        Me.CambiarColorToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.CambiarColorToolStripMenuItem, "CambiarColorToolStripMenuItem")
        Me.CambiarColorToolStripMenuItem.BackgroundImage = Nothing
        Me.CambiarColorToolStripMenuItem.Name = "CambiarColorToolStripMenuItem"
        Me.CambiarColorToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'TextoCadenaRich
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.FuenteTextoControl = Nothing
        Me.FuenteTextoTitulo = Nothing
        Me.Name = "TextoCadenaRich"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.Controls.SetChildIndex(Me.PanelContenedor, 0)
        Me.PanelContenedor.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlTexto As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CambiarFuenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
