<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDepuracion
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.timerAutoguardar = New System.Windows.Forms.Timer(Me.components)
        Me.depuracion = New Global.Cyrania.CDRom.Depuracion.Controles.usrDepuracion()
        Me.SuspendLayout()
        '
        'depuracion
        '
        Me.depuracion.ControlDocumental = Nothing
        Me.depuracion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.depuracion.Location = New System.Drawing.Point(0, 0)
        Me.depuracion.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.depuracion.MostrarDepuracion = False
        Me.depuracion.MostrarMenuVisor = True
        Me.depuracion.MostrarToolbarVisor = True
        Me.depuracion.Name = "depuracion"
        Me.depuracion.PaginaActual = 0
        Me.depuracion.Size = New System.Drawing.Size(915, 635)
        Me.depuracion.TabIndex = 1
        '
        'frmDepuracion
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(915, 635)
        Me.Controls.Add(Me.depuracion)
        Me.Name = "frmDepuracion"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timerAutoguardar As System.Windows.Forms.Timer
    Friend WithEvents depuracion As Global.Cyrania.CDRom.Depuracion.Controles.usrDepuracion
End Class
