Imports Galvelor.GARRATRA.Controles.Formulario
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrivacidad
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.pnlTextos = New System.Windows.Forms.Panel()
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadNoAceptoPrivacidad = New System.Windows.Forms.RadioButton()
        Me.RadAceptoPrivacidad = New System.Windows.Forms.RadioButton()
        Me.LinkPolPrivacidad = New System.Windows.Forms.LinkLabel()
        Me.lblPolPrivacidad = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTextos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.D21
        Me.PictureBox1.Location = New System.Drawing.Point(2, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(40, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(382, 40)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Política de Privacidad"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTextos
        '
        Me.pnlTextos.Controls.Add(Me.btnAceptar)
        Me.pnlTextos.Controls.Add(Me.GroupBox1)
        Me.pnlTextos.Controls.Add(Me.LinkPolPrivacidad)
        Me.pnlTextos.Controls.Add(Me.lblPolPrivacidad)
        Me.pnlTextos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTextos.Location = New System.Drawing.Point(0, 43)
        Me.pnlTextos.Name = "pnlTextos"
        Me.pnlTextos.Size = New System.Drawing.Size(414, 239)
        Me.pnlTextos.TabIndex = 1
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        Me.btnAceptar.Location = New System.Drawing.Point(311, 186)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Padding = New System.Windows.Forms.Padding(0, 0, 8, 0)
        Me.btnAceptar.Size = New System.Drawing.Size(81, 25)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Normal
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadNoAceptoPrivacidad)
        Me.GroupBox1.Controls.Add(Me.RadAceptoPrivacidad)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(259, 100)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'RadNoAceptoPrivacidad
        '
        Me.RadNoAceptoPrivacidad.AutoSize = True
        Me.RadNoAceptoPrivacidad.Location = New System.Drawing.Point(26, 55)
        Me.RadNoAceptoPrivacidad.Name = "RadNoAceptoPrivacidad"
        Me.RadNoAceptoPrivacidad.Size = New System.Drawing.Size(199, 20)
        Me.RadNoAceptoPrivacidad.TabIndex = 1
        Me.RadNoAceptoPrivacidad.TabStop = True
        Me.RadNoAceptoPrivacidad.Text = "No acepto la política de privacidad."
        Me.RadNoAceptoPrivacidad.UseVisualStyleBackColor = True
        '
        'RadAceptoPrivacidad
        '
        Me.RadAceptoPrivacidad.AutoSize = True
        Me.RadAceptoPrivacidad.Location = New System.Drawing.Point(26, 27)
        Me.RadAceptoPrivacidad.Name = "RadAceptoPrivacidad"
        Me.RadAceptoPrivacidad.Size = New System.Drawing.Size(184, 20)
        Me.RadAceptoPrivacidad.TabIndex = 0
        Me.RadAceptoPrivacidad.TabStop = True
        Me.RadAceptoPrivacidad.Text = "Acepto la política de privacidad."
        Me.RadAceptoPrivacidad.UseVisualStyleBackColor = True
        '
        'LinkPolPrivacidad
        '
        Me.LinkPolPrivacidad.AutoSize = True
        Me.LinkPolPrivacidad.LinkArea = New System.Windows.Forms.LinkArea(0, 23)
        Me.LinkPolPrivacidad.Location = New System.Drawing.Point(14, 78)
        Me.LinkPolPrivacidad.Name = "LinkPolPrivacidad"
        Me.LinkPolPrivacidad.Size = New System.Drawing.Size(120, 18)
        Me.LinkPolPrivacidad.TabIndex = 1
        Me.LinkPolPrivacidad.TabStop = True
        Me.LinkPolPrivacidad.Tag = ""
        Me.LinkPolPrivacidad.Text = "Política de privacidad   "
        Me.LinkPolPrivacidad.UseCompatibleTextRendering = True
        '
        'lblPolPrivacidad
        '
        Me.lblPolPrivacidad.Location = New System.Drawing.Point(10, 17)
        Me.lblPolPrivacidad.Name = "lblPolPrivacidad"
        Me.lblPolPrivacidad.Size = New System.Drawing.Size(382, 53)
        Me.lblPolPrivacidad.TabIndex = 0
        Me.lblPolPrivacidad.Text = "La utilización del servicio supone la aceptación de la política de privacidad de " &
    "la Entidad Ejemplo."
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 43)
        Me.Panel1.TabIndex = 0
        '
        'frmPrivacidad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(414, 282)
        Me.Controls.Add(Me.pnlTextos)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrivacidad"
        Me.ShowIcon = False
        Me.Text = "Depósito Digital - Política de privacidad"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTextos.ResumeLayout(False)
        Me.pnlTextos.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBox1 As PictureBox
    Protected Friend WithEvents lblTitulo As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Protected Friend WithEvents pnlTextos As Panel
    Friend WithEvents LinkPolPrivacidad As LinkLabel
    Friend WithEvents lblPolPrivacidad As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadNoAceptoPrivacidad As RadioButton
    Friend WithEvents RadAceptoPrivacidad As RadioButton
    Protected Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
End Class
