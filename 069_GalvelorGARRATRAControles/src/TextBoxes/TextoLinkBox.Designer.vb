Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextoLinkBox
    Inherits TextoBase

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextoLinkBox))
        Me.lblInfoRelacionada = New Etiqueta
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.txtTexto = New System.Windows.Forms.TextBox
        Me.btnSeleccionar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnMantenimiento = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnDesasignar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.PanelContenedor.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Controls.Add(Me.lblInfoRelacionada)
        Me.PanelContenedor.Controls.Add(Me.PanelTop)
        resources.ApplyResources(Me.PanelContenedor, "PanelContenedor")
        '
        'lblInfoRelacionada
        '
        resources.ApplyResources(Me.lblInfoRelacionada, "lblInfoRelacionada")
        Me.lblInfoRelacionada.Name = "lblInfoRelacionada"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.txtTexto)
        Me.PanelTop.Controls.Add(Me.btnSeleccionar)
        Me.PanelTop.Controls.Add(Me.btnMantenimiento)
        Me.PanelTop.Controls.Add(Me.btnDesasignar)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'txtTexto
        '
        resources.ApplyResources(Me.txtTexto, "txtTexto")
        Me.txtTexto.Name = "txtTexto"
        '
        'btnSeleccionar
        '
        Me.btnSeleccionar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.btnSeleccionar, "btnSeleccionar")
        Me.btnSeleccionar.MostrarTexto = False
        Me.btnSeleccionar.Name = "btnSeleccionar"
        Me.btnSeleccionar.TabStop = False
        '
        'btnMantenimiento
        '
        Me.btnMantenimiento.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.btnMantenimiento, "btnMantenimiento")
        Me.btnMantenimiento.MostrarTexto = False
        Me.btnMantenimiento.Name = "btnMantenimiento"
        Me.btnMantenimiento.TabStop = False
        '
        'btnDesasignar
        '
        Me.btnDesasignar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.btnDesasignar, "btnDesasignar")
        Me.btnDesasignar.MostrarTexto = False
        Me.btnDesasignar.Name = "btnDesasignar"
        Me.btnDesasignar.TabStop = False
        '
        'TextoLinkBox
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "TextoLinkBox"
        Me.PanelContenedor.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#Region "Componentes"

    Friend WithEvents lblInfoRelacionada As Etiqueta
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents txtTexto As System.Windows.Forms.TextBox
    Friend WithEvents btnSeleccionar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnMantenimiento As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnDesasignar As Galvelor.GARRATRA.Controles.Botones.Boton

#End Region

End Class
End Namespace
