Namespace Scheduler.Pert

	Partial Class EvneniaPert
		Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
		Private components As System.ComponentModel.IContainer

		Private Sub InitializeComponent()
			Me.components = New System.ComponentModel.Container()
			Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
			Me.SuspendLayout()
			' 
			'ToolTip1
			' 
			Me.ToolTip1.AutomaticDelay = 0
			Me.ResumeLayout(False)
		End Sub
	End Class
End Namespace
