<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsperarITWServicio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsperarITWServicio))
        Me.pnlArriba = New System.Windows.Forms.Panel()
        Me.lblEsperar = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pbProgreso = New System.Windows.Forms.PictureBox()
        Me.pnlArriba.SuspendLayout()
        CType(Me.pbProgreso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlArriba
        '
        Me.pnlArriba.BackColor = System.Drawing.Color.White
        Me.pnlArriba.Controls.Add(Me.lblEsperar)
        Me.pnlArriba.Controls.Add(Me.pbProgreso)
        Me.pnlArriba.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlArriba.Location = New System.Drawing.Point(10, 10)
        Me.pnlArriba.Name = "pnlArriba"
        Me.pnlArriba.Size = New System.Drawing.Size(424, 66)
        Me.pnlArriba.TabIndex = 10
        '
        'lblEsperar
        '
        Me.lblEsperar.AutoSize = True
        Me.lblEsperar.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblEsperar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsperar.Location = New System.Drawing.Point(0, 0)
        Me.lblEsperar.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblEsperar.Name = "lblEsperar"
        Me.lblEsperar.Size = New System.Drawing.Size(240, 13)
        Me.lblEsperar.TabIndex = 18
        Me.lblEsperar.Text = "Enviando fichero de datos a la Entidad Receptora..."
        '
        'pbProgreso
        '
        Me.pbProgreso.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbProgreso.Image = My.Resources.Resources.Ajax_loader
        Me.pbProgreso.Location = New System.Drawing.Point(0, 34)
        Me.pbProgreso.Name = "pbProgreso"
        Me.pbProgreso.Size = New System.Drawing.Size(424, 32)
        Me.pbProgreso.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbProgreso.TabIndex = 0
        Me.pbProgreso.TabStop = False
        '
        'frmEsperarITWServicio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 101)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlArriba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsperarITWServicio"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envío de ficheros por servicio ITW"
        Me.pnlArriba.ResumeLayout(False)
        Me.pnlArriba.PerformLayout()
        CType(Me.pbProgreso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlArriba As System.Windows.Forms.Panel
    Friend WithEvents pbProgreso As System.Windows.Forms.PictureBox
    Friend WithEvents lblEsperar As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
End Class
