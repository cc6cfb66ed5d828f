<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrDepuracion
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
    Me.splitContenidor = New System.Windows.Forms.SplitContainer
    Me.netTramitVisor = New Galvelor.AlviLia.NetTramitNet.NetTramitNet
    Me.resultadoTestConjuntos = New Cyrania.CDRom.Depuracion.Controles.usrResultadoTestConjuntos
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.Label1 = New System.Windows.Forms.Label
    Me.btnMinimitzarDepuracio = New System.Windows.Forms.Button
    Me.splitContenidor.Panel1.SuspendLayout()
    Me.splitContenidor.Panel2.SuspendLayout()
    Me.splitContenidor.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'splitContenidor
    '
    Me.splitContenidor.Dock = System.Windows.Forms.DockStyle.Fill
    Me.splitContenidor.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
    Me.splitContenidor.Location = New System.Drawing.Point(0, 0)
    Me.splitContenidor.Name = "splitContenidor"
    Me.splitContenidor.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'splitContenidor.Panel1
    '
    Me.splitContenidor.Panel1.Controls.Add(Me.netTramitVisor)
    '
    'splitContenidor.Panel2
    '
    Me.splitContenidor.Panel2.Controls.Add(Me.resultadoTestConjuntos)
    Me.splitContenidor.Panel2.Controls.Add(Me.Panel1)
    Me.splitContenidor.Panel2MinSize = 0
    Me.splitContenidor.Size = New System.Drawing.Size(958, 378)
    Me.splitContenidor.SplitterDistance = 115
    Me.splitContenidor.SplitterWidth = 2
    Me.splitContenidor.TabIndex = 0
    '
    'netTramitVisor
    '
    Me.netTramitVisor.Dock = System.Windows.Forms.DockStyle.Fill
    Me.netTramitVisor.Formulario = Nothing
    Me.netTramitVisor.Location = New System.Drawing.Point(0, 0)
    Me.netTramitVisor.MarcarCamposVacios = False
    Me.netTramitVisor.Modificable = True
    Me.netTramitVisor.MostrarMenu = False
    Me.netTramitVisor.MostrarPanelesLaterales = True
    Me.netTramitVisor.MostrarTextoToolbar = False
    Me.netTramitVisor.MostrarToolbar = True
    Me.netTramitVisor.MostrarTooltipsCampos = True
    Me.netTramitVisor.Name = "netTramitVisor"
    Me.netTramitVisor.Size = New System.Drawing.Size(958, 115)
    Me.netTramitVisor.TabIndex = 0
    Me.netTramitVisor.TabStop = False
    Me.netTramitVisor.validarCampoActivo = True
    '
    'resultadoTestConjuntos
    '
    Me.resultadoTestConjuntos.controlDocumental = Nothing
    Me.resultadoTestConjuntos.Dock = System.Windows.Forms.DockStyle.Fill
    Me.resultadoTestConjuntos.Location = New System.Drawing.Point(0, 16)
    Me.resultadoTestConjuntos.Name = "resultadoTestConjuntos"
    Me.resultadoTestConjuntos.netTramit = Nothing
    Me.resultadoTestConjuntos.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
    Me.resultadoTestConjuntos.Size = New System.Drawing.Size(958, 245)
    Me.resultadoTestConjuntos.TabIndex = 2
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Controls.Add(Me.btnMinimitzarDepuracio)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(958, 16)
    Me.Panel1.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
    Me.Label1.Location = New System.Drawing.Point(0, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(195, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Depuración de relaciones de test"
    '
    'btnMinimitzarDepuracio
    '
    Me.btnMinimitzarDepuracio.Dock = System.Windows.Forms.DockStyle.Right
    Me.btnMinimitzarDepuracio.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
    Me.btnMinimitzarDepuracio.Location = New System.Drawing.Point(939, 0)
    Me.btnMinimitzarDepuracio.Name = "btnMinimitzarDepuracio"
    Me.btnMinimitzarDepuracio.Size = New System.Drawing.Size(19, 16)
    Me.btnMinimitzarDepuracio.TabIndex = 1
    Me.btnMinimitzarDepuracio.TabStop = False
    Me.btnMinimitzarDepuracio.UseVisualStyleBackColor = False
    '
    'usrDepuracion
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.splitContenidor)
    Me.Name = "usrDepuracion"
    Me.Size = New System.Drawing.Size(958, 378)
    Me.splitContenidor.Panel1.ResumeLayout(False)
    Me.splitContenidor.Panel2.ResumeLayout(False)
    Me.splitContenidor.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents splitContenidor As System.Windows.Forms.SplitContainer
  Friend WithEvents resultadoTestConjuntos As Cyrania.CDRom.Depuracion.Controles.usrResultadoTestConjuntos
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents btnMinimitzarDepuracio As System.Windows.Forms.Button
  Friend WithEvents netTramitVisor As Galvelor.AlviLia.NetTramitNet.NetTramitNet
  Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
