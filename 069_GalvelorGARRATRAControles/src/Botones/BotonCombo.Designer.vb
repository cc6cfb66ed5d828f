Namespace Botones
    Partial Class BotonCombo
        Inherits System.Windows.Forms.Button

        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Private components As System.ComponentModel.IContainer

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'BotonCombo
            '
            Me.ResumeLayout(False)

        End Sub
    End Class
End Namespace
