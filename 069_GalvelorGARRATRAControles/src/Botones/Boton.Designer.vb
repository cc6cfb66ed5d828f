Imports Microsoft.VisualBasic.ControlChars
Imports System.Windows.Forms
Namespace Botones
Partial Class Boton
    Inherits System.Windows.Forms.UserControl

    Private WithEvents btnBoton As BotonCombo


    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBoton = New Galvelor.GARRATRA.Controles.Botones.BotonCombo()
        Me.SuspendLayout()
        '
        'btnBoton
        '
        Me.btnBoton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnBoton.BackColor = System.Drawing.Color.Transparent
        Me.btnBoton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBoton.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnBoton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnBoton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnBoton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBoton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBoton.Location = New System.Drawing.Point(0, 0)
        Me.btnBoton.Name = "btnBoton"
        Me.btnBoton.Size = New System.Drawing.Size(56, 25)
        Me.btnBoton.TabIndex = 0
        Me.btnBoton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBoton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBoton.UseVisualStyleBackColor = False
        '
        'Boton
        '
        Me.Controls.Add(Me.btnBoton)
        Me.Name = "Boton"
        Me.Size = New System.Drawing.Size(56, 25)
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
