Namespace ControlesPopUps
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrTxtEditClaveTexto
    Inherits Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena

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
        Me.SuspendLayout()
        '
        'PanelContenedor
        '
        Me.PanelContenedor.Padding = New System.Windows.Forms.Padding(0)
        Me.PanelContenedor.Size = New System.Drawing.Size(354, 21)
        '
        'usrTxtEditClaveTexto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.MostrarErrorProvider = False
        Me.MostrarMarcaObligatorio = False
        Me.MostrarTitulo = False
        Me.Name = "usrTxtEditClaveTexto"
        Me.Size = New System.Drawing.Size(354, 21)
        Me.ToolTip1.SetToolTip(Me, "Pulse F1 para ayuda")
        Me.ToolTipTexto = "Pulse F1 para ayuda"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
