Imports System.Windows.Forms
Imports System.ComponentModel
Imports Galvelor.GARRATRA.Controles.Botones

Namespace BarraNavegacion

    ''' <summary>
    ''' Esta clase representa cada fila de informacion en el control <see cref="BarraNavegacion"/>.
    ''' Cada componente generado a partir de esta clase <seealso cref='System.ComponentModel.Component'/> tiene 3 partes:
    ''' <list type="numbered">
    ''' <item>Panel principal (<see cref="PanelPrincipal"/>)</item>
    ''' <item>Panel secundario (<see cref="PanelSecundario"/>)</item>
    ''' <item>Boton (<see cref="Boton"/>)</item>
    ''' </list>
    ''' El usuario <b>NO DEBE</b> generar dinamicamente instancias de esta clase, salvo por la coleccion 
    ''' <see cref="ItemCollection"/> accesible desde el control <see cref="BarraNavegacion"/>.
    ''' Igualmente, no se debe suscribir un handler de cualquier evento de esta clase a menos que se desee 
    ''' aplicar una funcionalidad extra que se requiera; Los 4 eventos disponiles: BotonSizeChanged, BotonVisibleChanged, 
    ''' OnClick y TituloCambiado se definen con el fin de mantener sincronizado al controlador principal 
    ''' <see cref="BarraNavegacion"/> a manera de observer {Gamma, pag 293}. El API del control <see cref="BarraNavegacion"/> 
    ''' brinda toda la funcionalidad que puede necesitar el usuario para el manejo del mismo.
    ''' </summary>
    <DesignTimeVisible(False), ToolboxItem(False)> _
    Public Class ItemBarraNavegacion
        Inherits Component


        ''' <summary>
        ''' Both panels and the button are created once per item and live as long as the item does.
        ''' </summary>
        Private pnlPrincipal As PanelBarraNavegacion
        Private pnlSecundario As PanelBarraNavegacion
        Private WithEvents btnBoton As BotonSeleccion

        ''' <summary>
        ''' These events re-raise the button's events with the item as sender, so listeners get the
        ''' item rather than the button.
        ''' </summary>
        Public Event OnClick As EventHandler
        Public Event TituloCambiado As EventHandler
        Public Event BotonSizeChanged As EventHandler
        Public Event BotonVisibleChanged As EventHandler

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            Me.btnBoton = New BotonSeleccion
            Me.btnBoton.AplicarGradiente = True
            Me.btnBoton.Dock = DockStyle.Bottom
            Me.btnBoton.Size = New Size(80, 28)
            Me.btnBoton.Font = Util.FuenteMayor(2, True)
            Me.btnBoton.Name = "btnSeleccion"

            Me.pnlPrincipal = New PanelBarraNavegacion()
            Me.pnlPrincipal.Name = "pnPrincipal"
            Me.pnlPrincipal.Dock = System.Windows.Forms.DockStyle.Fill

            Me.pnlSecundario = New PanelBarraNavegacion()
            Me.pnlSecundario.Name = "pnSecundario"
            Me.pnlSecundario.Dock = System.Windows.Forms.DockStyle.Fill
        End Sub

#Region " Properties "

        ''' <summary>
        ''' La cadena de texto que toma <see cref="ItemBarraNavegacion"/> como titulo de la fila (caption 
        ''' para el <see cref="BarraNavegacion"/>. Lanza el evento TituloCambiado en el controlador 
        ''' <see cref="BarraNavegacion"/>.
        ''' </summary>
        <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
        Overloads Property Titulo() As String
            Set(ByVal Value As String)
                ' The caption is stored only on the button. TituloCambiado fires on every set,
                ' even when the value is unchanged.
                Me.btnBoton.Text = value

                RaiseEvent TituloCambiado(Me, New EventArgs)
            End Set
            Get
                Return Me.btnBoton.Text
            End Get
        End Property

        <DefaultValue(GetType(System.Drawing.Image), Nothing)> _
        Property Imagen() As System.Drawing.Image
            Set(ByVal Value As Image)
                Me.btnBoton.Imagen = Value
            End Set
            Get
                Return Me.btnBoton.Imagen
            End Get
        End Property

        ''' <summary>
        ''' Must match the button's initial ImageIndex, or the designer serializes a value the user
        ''' never set.
        ''' </summary>
        <DefaultValue(0)> _
        Property ImageIndex() As System.Int32
            Set(ByVal Value As Int32)
                Me.btnBoton.ImageIndex = Value
            End Set
            Get
                Return Me.btnBoton.ImageIndex
            End Get
        End Property

        <DefaultValue(GetType(System.Windows.Forms.ImageList), Nothing)> _
        Property ImageList() As System.Windows.Forms.ImageList
            Set(ByVal Value As ImageList)
                Me.btnBoton.ImageList = Value
            End Set
            Get
                Return Me.btnBoton.ImageList
            End Get
        End Property

        ''' <summary>
        ''' Content serialization makes the designer write out the panel's children rather than a
        ''' reference to the panel.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        ReadOnly Property PanelPrincipal() As PanelBarraNavegacion
            Get
                Return Me.pnlPrincipal
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        ReadOnly Property PanelSecundario() As PanelBarraNavegacion
            Get
                Return Me.pnlSecundario
            End Get
        End Property

        ''' <summary>
        ''' Friend so only the library, not users, reaches the button directly.
        ''' </summary>
        <Browsable(False)> _
        Friend ReadOnly Property Boton() As BotonSeleccion
            Get
                Return Me.btnBoton
            End Get
        End Property

#End Region

#Region " EventHandlers "
        Private Sub btnBoton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.Click
            RaiseEvent OnClick(Me, e)
        End Sub

        Private Sub btnBoton_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.SizeChanged
            RaiseEvent BotonSizeChanged(Me, e)
        End Sub
        Private Sub btnBoton_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoton.VisibleChanged
            RaiseEvent BotonVisibleChanged(Me, e)
        End Sub
#End Region

    End Class

End Namespace
