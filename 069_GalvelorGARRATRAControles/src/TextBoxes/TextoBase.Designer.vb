Namespace TextBoxes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextoBase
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
        Me.PanelContenedor = New System.Windows.Forms.Panel
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblTitulo = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ErrProvider.SetIconAlignment(Me.PanelContenedor, System.Windows.Forms.ErrorIconAlignment.TopRight)
        Me.ErrProvider.SetIconPadding(Me.PanelContenedor, -17)
        Me.PanelContenedor.Location = New System.Drawing.Point(0, 15)
        Me.PanelContenedor.Name = "PanelContenedor"
        Me.PanelContenedor.Padding = New System.Windows.Forms.Padding(0, 0, 18, 0)
        Me.PanelContenedor.Size = New System.Drawing.Size(354, 35)
        Me.PanelContenedor.TabIndex = 2
        '
        'ErrProvider
        '
        Me.ErrProvider.ContainerControl = Me
        '
        'lblTitulo
        '
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(354, 15)
        Me.lblTitulo.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'TextoBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContenedor)
        Me.Controls.Add(Me.lblTitulo)
        Me.Name = "TextoBase"
        Me.Size = New System.Drawing.Size(354, 50)
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblTitulo As System.Windows.Forms.Label
    Protected WithEvents PanelContenedor As System.Windows.Forms.Panel
    Private WithEvents ErrProvider As System.Windows.Forms.ErrorProvider
    Protected Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
