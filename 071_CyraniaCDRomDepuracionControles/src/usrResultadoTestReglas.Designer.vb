<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrResultadoTestReglas
    Inherits System.Windows.Forms.UserControl

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rejillaResultado As Galvelor.GARRATRA.Controles.Rejilla.Rejilla

    Friend WithEvents pnSuperior As System.Windows.Forms.Panel
    Friend WithEvents lbExplicadas As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckSeleccion As System.Windows.Forms.CheckBox
    Friend WithEvents lbNoEvaluadas As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbIncumplidas As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rejillaResultado = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla()
        Me.pnSuperior = New System.Windows.Forms.Panel()
        Me.lbIncumplidas = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbNoEvaluadas = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckSeleccion = New System.Windows.Forms.CheckBox()
        Me.lbExplicadas = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnSuperior.SuspendLayout()
        Me.SuspendLayout()
        '
        'rejillaResultado
        '
        Me.rejillaResultado.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rejillaResultado.Location = New System.Drawing.Point(0, 18)
        Me.rejillaResultado.Name = "rejillaResultado"
        Me.rejillaResultado.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.rejillaResultado.Propiedades.TituloRejilla = "Depuración - Conjuntos"
        Me.rejillaResultado.Size = New System.Drawing.Size(656, 342)
        Me.rejillaResultado.TabIndex = 1
        '
        'pnSuperior
        '
        Me.pnSuperior.Controls.Add(Me.lbIncumplidas)
        Me.pnSuperior.Controls.Add(Me.Label5)
        Me.pnSuperior.Controls.Add(Me.lbNoEvaluadas)
        Me.pnSuperior.Controls.Add(Me.Label3)
        Me.pnSuperior.Controls.Add(Me.ckSeleccion)
        Me.pnSuperior.Controls.Add(Me.lbExplicadas)
        Me.pnSuperior.Controls.Add(Me.Label1)
        Me.pnSuperior.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnSuperior.Location = New System.Drawing.Point(0, 0)
        Me.pnSuperior.Name = "pnSuperior"
        Me.pnSuperior.Size = New System.Drawing.Size(656, 18)
        Me.pnSuperior.TabIndex = 3
        '
        'lbIncumplidas
        '
        Me.lbIncumplidas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbIncumplidas.BackColor = System.Drawing.Color.White
        Me.lbIncumplidas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbIncumplidas.Location = New System.Drawing.Point(312, 1)
        Me.lbIncumplidas.Name = "lbIncumplidas"
        Me.lbIncumplidas.Size = New System.Drawing.Size(32, 16)
        Me.lbIncumplidas.TabIndex = 33
        Me.lbIncumplidas.Text = "0"
        Me.lbIncumplidas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(216, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Incumplidas:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbNoEvaluadas
        '
        Me.lbNoEvaluadas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbNoEvaluadas.BackColor = System.Drawing.Color.White
        Me.lbNoEvaluadas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbNoEvaluadas.Location = New System.Drawing.Point(464, 1)
        Me.lbNoEvaluadas.Name = "lbNoEvaluadas"
        Me.lbNoEvaluadas.Size = New System.Drawing.Size(32, 16)
        Me.lbNoEvaluadas.TabIndex = 31
        Me.lbNoEvaluadas.Text = "0"
        Me.lbNoEvaluadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(368, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "No evaluadas:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ckSeleccion
        '
        Me.ckSeleccion.Checked = True
        Me.ckSeleccion.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckSeleccion.Location = New System.Drawing.Point(8, 1)
        Me.ckSeleccion.Name = "ckSeleccion"
        Me.ckSeleccion.Size = New System.Drawing.Size(112, 16)
        Me.ckSeleccion.TabIndex = 29
        Me.ckSeleccion.Text = "Seleccionado"
        '
        'lbExplicadas
        '
        Me.lbExplicadas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExplicadas.BackColor = System.Drawing.Color.White
        Me.lbExplicadas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbExplicadas.Location = New System.Drawing.Point(616, 1)
        Me.lbExplicadas.Name = "lbExplicadas"
        Me.lbExplicadas.Size = New System.Drawing.Size(32, 16)
        Me.lbExplicadas.TabIndex = 4
        Me.lbExplicadas.Text = "0"
        Me.lbExplicadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(520, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Explicadas:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'usrResultadoTestReglas
        '
        Me.Controls.Add(Me.rejillaResultado)
        Me.Controls.Add(Me.pnSuperior)
        Me.Name = "usrResultadoTestReglas"
        Me.Size = New System.Drawing.Size(656, 360)
        Me.pnSuperior.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
