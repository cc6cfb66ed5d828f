<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuperficiePagina
  Inherits System.Windows.Forms.UserControl

  'UserControl reemplaza a Dispose para limpiar la lista de componentes.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing Then
        If Not (components Is Nothing) Then
          components.Dispose()
        End If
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
    Me.supGrafica = New Galvelor.alviLia.Visor.ClienteWinForms.SuperficieGrafica
    Me.SuspendLayout()
    '
    'supGrafica
    '
    Me.supGrafica.AutoScroll = True
    Me.supGrafica.AutoScrollMinSize = New System.Drawing.Size(398, 562)
    Me.supGrafica.Dock = System.Windows.Forms.DockStyle.Fill
    Me.supGrafica.Location = New System.Drawing.Point(2, 2)
    Me.supGrafica.Name = "supGrafica"
    Me.supGrafica.Size = New System.Drawing.Size(463, 146)
    Me.supGrafica.TabIndex = 2
    Me.supGrafica.Zoom = 0.5
    '
    'SuperficiePagina
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.AutoScroll = True
    Me.Controls.Add(Me.supGrafica)
    Me.Margin = New System.Windows.Forms.Padding(0)
    Me.Name = "SuperficiePagina"
    Me.Padding = New System.Windows.Forms.Padding(2)
    Me.Size = New System.Drawing.Size(467, 150)
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents supGrafica As Galvelor.alviLia.Visor.ClienteWinForms.SuperficieGrafica

End Class
