Namespace CreacionCuest
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrCompletarDatos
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
        Me.txtCIF = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.txtDescripcion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtNombre = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEjercicio = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCIF
        '
        Me.txtCIF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCIF.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCIF.Location = New System.Drawing.Point(187, 5)
        Me.txtCIF.LongitudMaxima = 10
        Me.txtCIF.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.txtCIF.Name = "txtCIF"
        Me.txtCIF.NombreCampo = "CIF"
        Me.txtCIF.Size = New System.Drawing.Size(93, 35)
        Me.txtCIF.TabIndex = 1
        Me.txtCIF.Titulo = "CIF:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtDescripcion.Location = New System.Drawing.Point(10, 74)
        Me.txtDescripcion.LongitudMaxima = 50
        Me.txtDescripcion.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.NombreCampo = "Descripción"
        Me.txtDescripcion.Size = New System.Drawing.Size(406, 35)
        Me.txtDescripcion.TabIndex = 2
        Me.txtDescripcion.Titulo = "Descripción:"
        '
        'txtEjercicio
        '
        Me.txtEjercicio.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtEjercicio.Location = New System.Drawing.Point(280, 5)
        Me.txtEjercicio.LongitudMaxima = 4
        Me.txtEjercicio.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.txtEjercicio.Name = "txtEjercicio"
        Me.txtEjercicio.NombreCampo = "Ejercicio"
        Me.txtEjercicio.Size = New System.Drawing.Size(70, 35)
        Me.txtEjercicio.TabIndex = 2
        Me.txtEjercicio.Titulo = "Ejercicio:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtEjercicio)
        Me.Panel1.Controls.Add(Me.txtCIF)
        Me.Panel1.Controls.Add(Me.txtNombre)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(406, 51)
        Me.Panel1.TabIndex = 1
        '
        'txtNombre
        '
        Me.txtNombre.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtNombre.Location = New System.Drawing.Point(0, 5)
        Me.txtNombre.LongitudMaxima = 50
        Me.txtNombre.Margin = New System.Windows.Forms.Padding(8, 9, 8, 9)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.NombreCampo = "Nombre del depósito"
        Me.txtNombre.Size = New System.Drawing.Size(187, 35)
        Me.txtNombre.TabIndex = 0
        Me.txtNombre.Titulo = "Nombre del depósito:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Introduzca los datos del depósito."
        '
        'usrCompletarDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDescripcion)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "usrCompletarDatos"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.Size = New System.Drawing.Size(426, 183)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCIF As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents txtDescripcion As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtNombre As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEjercicio As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
End Class
End Namespace
