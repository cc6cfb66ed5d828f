' Extends the text box with a small button. A click on the button is raised again as BotonClick,
' with this control as the sender. The button's type, image and tooltip settings are exposed as
' properties that forward to the button. Making the control read-only hides the button.
Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.TextBoxes

Namespace TextBoxes
Public Class TextoCadenaConBoton

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        btnMiniBoton.SendToBack()
    End Sub

#Region "PROPIEDADES DEL BOTON"

    Private Sub btnMiniBoton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMiniBoton.Click
        ' The sender is this control rather than the button, so handlers can read the text box
        ' directly.
        RaiseEvent BotonClick(Me, e)
    End Sub
    Public Event BotonClick As EventHandler

    <DefaultValue(GetType(Botones.Boton.TipologiaBoton), "SinTipo")> _
    Public Property TipoBoton() As Botones.Boton.TipologiaBoton
        Get
            Return btnMiniBoton.TipoBoton
        End Get
        Set(ByVal value As Botones.Boton.TipologiaBoton)
            btnMiniBoton.TipoBoton = value
        End Set
    End Property
    <DefaultValue(GetType(System.Drawing.Image), "Nothing")> _
    Public Property BotonImagen() As System.Drawing.Image
        Get
            Return btnMiniBoton.Imagen
        End Get
        Set(ByVal value As System.Drawing.Image)
            btnMiniBoton.Imagen = value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Overrides Property [ReadOnly]() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            ' The button is hidden while the control is read-only and shown again when it becomes
            ' editable.
            MyBase.ReadOnly = value
            btnMiniBoton.Visible = Not value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property ToolTipBotonTexto() As String
        Get
            Return btnMiniBoton.ToolTipTexto
        End Get
        Set(ByVal value As String)
            btnMiniBoton.ToolTipTexto = value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property ToolTipBotonTitulo() As String
        Get
            Return btnMiniBoton.ToolTipTitulo
        End Get
        Set(ByVal value As String)
            btnMiniBoton.ToolTipTitulo = value
        End Set
    End Property

    <DefaultValue(GetType(ToolTipIcon), "None")> _
    Public Property ToolTipBotonIcon() As ToolTipIcon
        Get
            Return btnMiniBoton.ToolTipIcon
        End Get
        Set(ByVal value As ToolTipIcon)
            btnMiniBoton.ToolTipIcon = value
        End Set
    End Property

#End Region

End Class
End Namespace
