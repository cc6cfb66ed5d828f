<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgreso
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgreso))
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblProgreso = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTpc = New System.Windows.Forms.Label()
        Me.lblTiempoTranscurrido = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblTiempoRestante = New System.Windows.Forms.Label()
        Me.lblTexTiempoTranscurrido = New System.Windows.Forms.Label()
        Me.lblTexTiempoRestante = New System.Windows.Forms.Label()
        Me.lblProgresoGeneral = New System.Windows.Forms.Label()
        Me.lblDebug = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(36, 71)
        Me.ProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(528, 28)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 0
        Me.ProgressBar.Visible = False
        '
        'lblProgreso
        '
        Me.lblProgreso.AutoSize = True
        Me.lblProgreso.Location = New System.Drawing.Point(32, 50)
        Me.lblProgreso.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProgreso.Name = "lblProgreso"
        Me.lblProgreso.Size = New System.Drawing.Size(102, 17)
        Me.lblProgreso.TabIndex = 1
        Me.lblProgreso.Text = "Proceso actual"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(225, 142)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(101, 28)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        Me.btnCancelar.Visible = False
        '
        'lblTpc
        '
        Me.lblTpc.Location = New System.Drawing.Point(512, 50)
        Me.lblTpc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTpc.Name = "lblTpc"
        Me.lblTpc.Size = New System.Drawing.Size(52, 16)
        Me.lblTpc.TabIndex = 5
        Me.lblTpc.Text = "100%"
        Me.lblTpc.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTpc.Visible = False
        '
        'lblTiempoTranscurrido
        '
        Me.lblTiempoTranscurrido.Location = New System.Drawing.Point(499, 127)
        Me.lblTiempoTranscurrido.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTiempoTranscurrido.Name = "lblTiempoTranscurrido"
        Me.lblTiempoTranscurrido.Size = New System.Drawing.Size(65, 16)
        Me.lblTiempoTranscurrido.TabIndex = 7
        Me.lblTiempoTranscurrido.Text = "00:00:00"
        Me.lblTiempoTranscurrido.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer1
        '
        '
        'lblTiempoRestante
        '
        Me.lblTiempoRestante.Location = New System.Drawing.Point(499, 154)
        Me.lblTiempoRestante.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTiempoRestante.Name = "lblTiempoRestante"
        Me.lblTiempoRestante.Size = New System.Drawing.Size(65, 16)
        Me.lblTiempoRestante.TabIndex = 8
        Me.lblTiempoRestante.Text = "00:00:00"
        Me.lblTiempoRestante.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTiempoRestante.Visible = False
        '
        'lblTexTiempoTranscurrido
        '
        Me.lblTexTiempoTranscurrido.Location = New System.Drawing.Point(411, 127)
        Me.lblTexTiempoTranscurrido.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTexTiempoTranscurrido.Name = "lblTexTiempoTranscurrido"
        Me.lblTexTiempoTranscurrido.Size = New System.Drawing.Size(92, 16)
        Me.lblTexTiempoTranscurrido.TabIndex = 9
        Me.lblTexTiempoTranscurrido.Text = "Transcurrido"
        '
        'lblTexTiempoRestante
        '
        Me.lblTexTiempoRestante.Location = New System.Drawing.Point(415, 154)
        Me.lblTexTiempoRestante.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTexTiempoRestante.Name = "lblTexTiempoRestante"
        Me.lblTexTiempoRestante.Size = New System.Drawing.Size(88, 16)
        Me.lblTexTiempoRestante.TabIndex = 10
        Me.lblTexTiempoRestante.Text = "Restante"
        Me.lblTexTiempoRestante.Visible = False
        '
        'lblProgresoGeneral
        '
        Me.lblProgresoGeneral.AutoSize = True
        Me.lblProgresoGeneral.Location = New System.Drawing.Point(32, 22)
        Me.lblProgresoGeneral.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProgresoGeneral.Name = "lblProgresoGeneral"
        Me.lblProgresoGeneral.Size = New System.Drawing.Size(112, 17)
        Me.lblProgresoGeneral.TabIndex = 11
        Me.lblProgresoGeneral.Text = "Proceso general"
        '
        'lblDebug
        '
        Me.lblDebug.AutoSize = True
        Me.lblDebug.Location = New System.Drawing.Point(32, 116)
        Me.lblDebug.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDebug.Name = "lblDebug"
        Me.lblDebug.Size = New System.Drawing.Size(50, 17)
        Me.lblDebug.TabIndex = 12
        Me.lblDebug.Text = "Debug"
        '
        'frmProgreso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 186)
        Me.Controls.Add(Me.lblDebug)
        Me.Controls.Add(Me.lblProgresoGeneral)
        Me.Controls.Add(Me.lblTexTiempoRestante)
        Me.Controls.Add(Me.lblTexTiempoTranscurrido)
        Me.Controls.Add(Me.lblTiempoRestante)
        Me.Controls.Add(Me.lblTiempoTranscurrido)
        Me.Controls.Add(Me.lblTpc)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblProgreso)
        Me.Controls.Add(Me.ProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgreso"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firma y Envío"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar As ProgressBar
    Friend WithEvents lblProgreso As Label
    Friend WithEvents btnCancelar As Button
    Friend WithEvents lblTpc As Label
    Friend WithEvents lblTiempoTranscurrido As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblTiempoRestante As Label
    Friend WithEvents lblTexTiempoTranscurrido As Label
    Friend WithEvents lblTexTiempoRestante As Label
    Friend WithEvents lblProgresoGeneral As Label
    Friend WithEvents lblDebug As Label
End Class
