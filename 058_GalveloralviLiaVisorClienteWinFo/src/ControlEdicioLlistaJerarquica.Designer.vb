<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlEdicioLlistaJerarquica
    Inherits ControlBase

    'Control reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.treeLlista = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'treeLlista
        '
        Me.treeLlista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeLlista.Location = New System.Drawing.Point(0, 0)
        Me.treeLlista.Name = "treeLlista"
        Me.treeLlista.Size = New System.Drawing.Size(400, 280)
        Me.treeLlista.TabIndex = 0
        '
        'ControlEdicioLlistaJerarquica
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.treeLlista)
        Me.Name = "ControlEdicioLlistaJerarquica"
        Me.Size = New Drawing.Size(400, 280)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents treeLlista As TreeView
End Class
