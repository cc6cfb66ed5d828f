Namespace RejillaDetalle
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class FormDetalle
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDetalle))
        Me.lblInfoExclamacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAyuda = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdSiguiente = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnTancar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.PanelBotones = New System.Windows.Forms.Panel()
        Me.PanelBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfoExclamacion
        '
        resources.ApplyResources(Me.lblInfoExclamacion, "lblInfoExclamacion")
        Me.lblInfoExclamacion.ImageList = Me.imgList
        Me.lblInfoExclamacion.Name = "lblInfoExclamacion"
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "MensajeExclamacion16x16.ico")
        '
        'btnAyuda
        '
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Ayuda
        '
        'cmdSiguiente
        '
        resources.ApplyResources(Me.cmdSiguiente, "cmdSiguiente")
        Me.cmdSiguiente.Name = "cmdSiguiente"
        Me.cmdSiguiente.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Siguiente
        '
        'btnAceptar
        '
        resources.ApplyResources(Me.btnAceptar, "btnAceptar")
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnCancelar
        '
        resources.ApplyResources(Me.btnCancelar, "btnCancelar")
        Me.btnCancelar.CausesValidation = False
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnTancar
        '
        resources.ApplyResources(Me.btnTancar, "btnTancar")
        Me.btnTancar.Name = "btnTancar"
        Me.btnTancar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cerrar
        '
        'PanelBotones
        '
        Me.PanelBotones.CausesValidation = False
        Me.PanelBotones.Controls.Add(Me.cmdSiguiente)
        Me.PanelBotones.Controls.Add(Me.btnAceptar)
        Me.PanelBotones.Controls.Add(Me.btnCancelar)
        Me.PanelBotones.Controls.Add(Me.btnTancar)
        Me.PanelBotones.Controls.Add(Me.lblInfoExclamacion)
        Me.PanelBotones.Controls.Add(Me.btnAyuda)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'FormDetalle
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.PanelBotones)
        Me.Name = "FormDetalle"
        Me.PanelBotones.ResumeLayout(False)
        Me.PanelBotones.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblInfoExclamacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents imgList As System.Windows.Forms.ImageList
    Private WithEvents btnAyuda As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdSiguiente As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents btnTancar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents PanelBotones As System.Windows.Forms.Panel

End Class
End Namespace
