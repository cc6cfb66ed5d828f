Namespace TextBoxes
  Partial Public Class TextoCheckBox

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents CheckBx As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBoxHeredado
    Friend WithEvents labelCheck As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.CheckBx = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBoxHeredado
      Me.labelCheck = New System.Windows.Forms.Label
      Me.PanelContenedor.SuspendLayout()
      Me.SuspendLayout()
      '
      'PanelContenedor
      '
      Me.PanelContenedor.Controls.Add(Me.labelCheck)
      Me.PanelContenedor.Controls.Add(Me.CheckBx)
      Me.PanelContenedor.Location = New System.Drawing.Point(9, 4)
      Me.PanelContenedor.Size = New System.Drawing.Size(271, 20)
      '
      'CheckBx
      '
      Me.CheckBx.Checked = True
      Me.CheckBx.CheckState = System.Windows.Forms.CheckState.Indeterminate
      Me.CheckBx.Dock = System.Windows.Forms.DockStyle.Left
      Me.CheckBx.Location = New System.Drawing.Point(0, 0)
      Me.CheckBx.Name = "CheckBx"
      Me.CheckBx.Size = New System.Drawing.Size(16, 20)
      Me.CheckBx.TabIndex = 0
      '
      'labelCheck
      '
      Me.labelCheck.Dock = System.Windows.Forms.DockStyle.Fill
      Me.labelCheck.Location = New System.Drawing.Point(16, 0)
      Me.labelCheck.Name = "labelCheck"
      Me.labelCheck.Size = New System.Drawing.Size(255, 20)
      Me.labelCheck.TabIndex = 1
      Me.labelCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'TextoCheckBox
      '
      Me.Name = "TextoCheckBox"
      Me.Size = New System.Drawing.Size(320, 24)
      Me.PanelContenedor.ResumeLayout(False)
      Me.ResumeLayout(False)

    End Sub

  End Class
End Namespace
