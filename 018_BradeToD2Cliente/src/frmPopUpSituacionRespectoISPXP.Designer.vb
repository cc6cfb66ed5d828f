<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpSituacionRespectoISPXP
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUrl = New System.Windows.Forms.LinkLabel()
        Me.lblTexto1 = New System.Windows.Forms.Label()
        Me.btnCerrar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblUrl.Location = New System.Drawing.Point(8, 47)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.lblUrl.Size = New System.Drawing.Size(577, 21)
        Me.lblUrl.TabIndex = 8
        Me.lblUrl.TabStop = True
        Me.lblUrl.Text = "https://portal.example/informacion-y-ayuda/documentacion-descargas/registro-mercantil"
        '
        'lblTexto1
        '
        Me.lblTexto1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTexto1.Location = New System.Drawing.Point(8, 8)
        Me.lblTexto1.Name = "lblTexto1"
        Me.lblTexto1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.lblTexto1.Size = New System.Drawing.Size(635, 39)
        Me.lblTexto1.TabIndex = 7
        Me.lblTexto1.Text = "Para una explicación más detallada de las opciones, consulte el documento Guía de" &
    " Cumplimentación del Informe País por País (ISPxP) en la dirección:"
        '
        'btnCerrar
        '
        Me.btnCerrar.AutoSize = True
        Me.btnCerrar.Location = New System.Drawing.Point(549, 90)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(66, 25)
        Me.btnCerrar.TabIndex = 9
        Me.btnCerrar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.btnCerrar)
        Me.pnlInfo.Controls.Add(Me.lblUrl)
        Me.pnlInfo.Controls.Add(Me.lblTexto1)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Padding = New System.Windows.Forms.Padding(8)
        Me.pnlInfo.Size = New System.Drawing.Size(651, 127)
        Me.pnlInfo.TabIndex = 10
        '
        'frmPopUpSituacionRespectoISPXP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 127)
        Me.Controls.Add(Me.pnlInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPopUpSituacionRespectoISPXP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Situación respecto al Informe País por País"
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTexto1 As System.Windows.Forms.Label
    Friend WithEvents btnCerrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Protected Friend WithEvents lblUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
End Class
