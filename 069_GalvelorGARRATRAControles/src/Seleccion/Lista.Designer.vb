Namespace Seleccion
Partial Class Lista
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PanelBotones As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnEliminar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnInsertar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents lstLista As System.Windows.Forms.ListView
    Friend WithEvents PanelCheck As System.Windows.Forms.Panel
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents PanelLista As System.Windows.Forms.Panel
    Friend WithEvents lblTodos As System.Windows.Forms.Label
    Friend WithEvents ctxMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OrdenarPorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Lista))
        Me.PanelBotones = New System.Windows.Forms.Panel
        Me.btnInsertar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnEliminar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lstLista = New System.Windows.Forms.ListView
        Me.ctxMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OrdenarPorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelCheck = New System.Windows.Forms.Panel
        Me.chkTodos = New System.Windows.Forms.CheckBox
        Me.lblTodos = New System.Windows.Forms.Label
        Me.PanelLista = New System.Windows.Forms.Panel
        Me.PanelBotones.SuspendLayout()
        Me.ctxMenuStrip.SuspendLayout()
        Me.PanelCheck.SuspendLayout()
        Me.PanelLista.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBotones
        '
        Me.PanelBotones.Controls.Add(Me.btnInsertar)
        Me.PanelBotones.Controls.Add(Me.btnEliminar)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'btnInsertar
        '
        resources.ApplyResources(Me.btnInsertar, "btnInsertar")
        Me.btnInsertar.MostrarTexto = False
        Me.btnInsertar.Name = "btnInsertar"
        Me.btnInsertar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Insertar
        '
        'btnEliminar
        '
        resources.ApplyResources(Me.btnEliminar, "btnEliminar")
        Me.btnEliminar.MostrarTexto = False
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Eliminar
        '
        'lblTitulo
        '
        Me.lblTitulo.AplicarGradiente = True
        Me.lblTitulo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Name = "lblTitulo"
        '
        'lstLista
        '
        Me.lstLista.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstLista.ContextMenuStrip = Me.ctxMenuStrip
        Me.lstLista.FullRowSelect = True
        Me.lstLista.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        resources.ApplyResources(Me.lstLista, "lstLista")
        Me.lstLista.Name = "lstLista"
        Me.lstLista.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstLista.UseCompatibleStateImageBehavior = False
        Me.lstLista.View = System.Windows.Forms.View.Details
        '
        'ctxMenuStrip
        '
        Me.ctxMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdenarPorToolStripMenuItem})
        Me.ctxMenuStrip.Name = "ctxMenuStrip"
        resources.ApplyResources(Me.ctxMenuStrip, "ctxMenuStrip")
        '
        'OrdenarPorToolStripMenuItem
        '
        Me.OrdenarPorToolStripMenuItem.Name = "OrdenarPorToolStripMenuItem"
        resources.ApplyResources(Me.OrdenarPorToolStripMenuItem, "OrdenarPorToolStripMenuItem")
        '
        'PanelCheck
        '
        Me.PanelCheck.BackColor = System.Drawing.Color.White
        Me.PanelCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCheck.Controls.Add(Me.chkTodos)
        Me.PanelCheck.Controls.Add(Me.lblTodos)
        resources.ApplyResources(Me.PanelCheck, "PanelCheck")
        Me.PanelCheck.Name = "PanelCheck"
        '
        'chkTodos
        '
        resources.ApplyResources(Me.chkTodos, "chkTodos")
        Me.chkTodos.Name = "chkTodos"
        '
        'lblTodos
        '
        resources.ApplyResources(Me.lblTodos, "lblTodos")
        Me.lblTodos.Name = "lblTodos"
        '
        'PanelLista
        '
        Me.PanelLista.Controls.Add(Me.lstLista)
        resources.ApplyResources(Me.PanelLista, "PanelLista")
        Me.PanelLista.Name = "PanelLista"
        '
        'Lista
        '
        Me.Controls.Add(Me.PanelLista)
        Me.Controls.Add(Me.PanelCheck)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.PanelBotones)
        Me.Name = "Lista"
        Me.PanelBotones.ResumeLayout(False)
        Me.ctxMenuStrip.ResumeLayout(False)
        Me.PanelCheck.ResumeLayout(False)
        Me.PanelLista.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
