Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.TextBoxes


Namespace GestorMensajes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class Mensaje
    Inherits Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'Nota: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mensaje))
        Me.PicMensaje = New System.Windows.Forms.PictureBox
        Me.chkDetalles = New BotonCheck
        Me.PanelBotones = New System.Windows.Forms.Panel
        Me.cmdSi = New Boton
        Me.cmdNo = New Boton
        Me.cmdAceptar = New Boton
        Me.cmdCancelar = New Boton
        Me.lblTexto = New Etiqueta
        Me.PanelSuperior = New System.Windows.Forms.Panel
        Me.txtDetalles = New TextoCadena
        CType(Me.PicMensaje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBotones.SuspendLayout()
        Me.PanelSuperior.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicMensaje
        '
        resources.ApplyResources(Me.PicMensaje, "PicMensaje")
        Me.PicMensaje.Name = "PicMensaje"
        Me.PicMensaje.TabStop = False
        '
        'chkDetalles
        '
        Me.chkDetalles.AutoSize = True
        resources.ApplyResources(Me.chkDetalles, "chkDetalles")
        Me.chkDetalles.Name = "chkDetalles"
        '
        'PanelBotones
        '
        Me.PanelBotones.Controls.Add(Me.cmdSi)
        Me.PanelBotones.Controls.Add(Me.cmdNo)
        Me.PanelBotones.Controls.Add(Me.chkDetalles)
        Me.PanelBotones.Controls.Add(Me.cmdAceptar)
        Me.PanelBotones.Controls.Add(Me.cmdCancelar)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'cmdSi
        '
        Me.cmdSi.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.cmdSi, "cmdSi")
        Me.cmdSi.Name = "cmdSi"
        '
        'cmdNo
        '
        Me.cmdNo.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.cmdNo, "cmdNo")
        Me.cmdNo.Name = "cmdNo"
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.cmdCancelar, "cmdCancelar")
        Me.cmdCancelar.Name = "cmdCancelar"
        '
        'lblTexto
        '
        Me.lblTexto.AutoVerticalSize = True
        resources.ApplyResources(Me.lblTexto, "lblTexto")
        Me.lblTexto.Name = "lblTexto"
        '
        'PanelSuperior
        '
        Me.PanelSuperior.Controls.Add(Me.lblTexto)
        Me.PanelSuperior.Controls.Add(Me.PicMensaje)
        resources.ApplyResources(Me.PanelSuperior, "PanelSuperior")
        Me.PanelSuperior.Name = "PanelSuperior"
        '
        'txtDetalles
        '
        resources.ApplyResources(Me.txtDetalles, "txtDetalles")
        Me.txtDetalles.MostrarErrorProvider = False
        Me.txtDetalles.Name = "txtDetalles"
        Me.txtDetalles.NombreCampo = Nothing
        Me.txtDetalles.ReadOnly = True
        Me.txtDetalles.TabStop = False
        Me.txtDetalles.WordWrap = False
        '
        'Mensaje
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.PanelSuperior)
        Me.Controls.Add(Me.PanelBotones)
        Me.Controls.Add(Me.txtDetalles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Mensaje"
        Me.ShowInTaskbar = False
        CType(Me.PicMensaje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBotones.ResumeLayout(False)
        Me.PanelSuperior.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PicMensaje As System.Windows.Forms.PictureBox
    Friend WithEvents chkDetalles As BotonCheck
    Friend WithEvents lblTexto As Etiqueta
    Friend WithEvents PanelBotones As System.Windows.Forms.Panel
    Friend WithEvents PanelSuperior As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As Boton
    Friend WithEvents cmdSi As Boton
    Friend WithEvents cmdNo As Boton
    Friend WithEvents cmdCancelar As Boton
    Friend WithEvents txtDetalles As TextoCadena
End Class
End Namespace
