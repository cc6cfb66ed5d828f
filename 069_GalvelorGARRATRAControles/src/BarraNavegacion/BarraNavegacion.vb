' A navigation bar control in which each item supplies a button, stacked in a button panel, plus a
' main panel and a secondary panel. Selecting an item hides the previous item's panels, shows its
' own, marks its button and copies its title and image into a header label. AgregarItem and
' QuitarItem wire an item's controls and handlers in and out. A click on an item's button reaches
' the ItemSeleccionado setter through BotonClick. The persistence members save the left panel's
' width and the selected item's index as XML, and restore both later.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports System.ComponentModel.Design
Imports Galvelor.GARRATRA.Controles.BarraNavegacion

Namespace BarraNavegacion
<Designer(GetType(BarraNavegacionDesigner))> _
<ToolboxItem(True)> _
Public Class BarraNavegacion
    Inherits UserControl
	
	Implements Persistencia.IPersistente
    ''' <summary>
    ''' Carries the item involved in a selection change, addition, removal or button click to event
    ''' handlers.
    ''' </summary>
    Public Class ItemEventArgs
        Inherits EventArgs

        Private _it As ItemBarraNavegacion
        Sub New(ByVal _item As ItemBarraNavegacion)
            _it = _item
        End Sub
        Public ReadOnly Property Item() As ItemBarraNavegacion
            Get
                Return _it
            End Get
        End Property
    End Class

    Event CambioItemSeleccionado As EventHandler(Of ItemEventArgs)
    Event ItemAgregado As EventHandler(Of ItemEventArgs)
    Event ItemEliminado As EventHandler(Of ItemEventArgs)
    Event BotonRefrescarClick As EventHandler
    ''' <summary>
    ''' Raised from BotonClick before the selection changes, so handlers still find the previous
    ''' item in ItemSeleccionado.
    ''' </summary>
    Friend Event BotonClickEvento As EventHandler(Of ItemEventArgs)

#Region "Miembros de Persistencia.IPersistente"

    ''' <summary>
    ''' Restores the left panel's width (using "60" as the default) and the selection. For example,
    ''' a stored "2" with three items selects Items(2). A stored "5", "-1" or non-numeric text falls
    ''' back to Items(0). With no items, the selection is left untouched. CInt throws if the stored
    ''' width is not numeric.
    ''' </summary>
    Public Overridable Sub AplicarConfig(ByVal config As System.Xml.XmlDocument) Implements Persistencia.IPersistente.AplicarConfig

        Dim cfg As New XMLConfig(config)
        pnIzquierdo.Width = CInt(cfg.Buscar("AnchoIzquierdo", "60"))
        Dim strIndice As String = cfg.Buscar("ItemSeleccionado")
        Dim valor As Integer = 0
        If Integer.TryParse(strIndice, valor) AndAlso (Integer.Parse(strIndice) >= 0 AndAlso Integer.Parse(strIndice) < Items.Count) Then
            ItemSeleccionado = Items(Integer.Parse(strIndice))
        ElseIf Items.Count > 0 Then
            ItemSeleccionado = Items(0)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when either the current width or the current selected index differs from the
    ''' value stored in config.
    ''' </summary>
    Public Function Modificado(ByVal config As System.Xml.XmlDocument) As Boolean Implements Persistencia.IPersistente.Modificado
        Dim cfg As New XMLConfig(config)
        Return cfg.Modificado("AnchoIzquierdo", pnIzquierdo.Width.ToString) _
           OrElse cfg.Modificado("ItemSeleccionado", Items.GetIndex(ItemSeleccionado).ToString)
    End Function

    ''' <summary>
    ''' Writes the same two keys that AplicarConfig reads, so a saved document can be applied back
    ''' to the control.
    ''' </summary>
    Public Function ObtenerConfig() As System.Xml.XmlDocument Implements Persistencia.IPersistente.ObtenerConfig
        Dim cfg As New XMLConfig
        cfg.Insertar("AnchoIzquierdo", pnIzquierdo.Width.ToString)
        cfg.Insertar("ItemSeleccionado", Items.GetIndex(ItemSeleccionado).ToString)
        Return cfg.DocumentoXML
    End Function

    Private mPersistente As clsPersistente
    ''' <summary>
    ''' Creates the clsPersistente on first access, bound to this control, and reuses it afterwards.
    ''' </summary>
    Public ReadOnly Property Persistencia() As clsPersistente Implements Persistencia.IPersistente.Persistencia
        Get
            If mPersistente Is Nothing Then mPersistente = New clsPersistente(Me)
            Return mPersistente
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The button colours are set here so that AgregarItem can copy them onto every button added
    ''' later.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mItems = New ItemCollection(Me)
        Me.Font = Util.Fuente
        lblTitulo.Font = Util.FuenteMayor(2, True)
        mColorBoton = Util.ColorGrisClaro
        mColorBotonSeleccionado = Util.ColorAzul
        btnRefrescar.Imagen = My.Resources.FuncRefrescar.ToBitmap
    End Sub

    '
    'Propiedades
    '
    Private mItems As ItemCollection
    ''' <summary>
    ''' Content serialization makes the designer write the collection's items instead of assigning a
    ''' new collection.
    ''' </summary>
    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Items() As ItemCollection
        Get
            Return mItems
        End Get
        Set(ByVal value As ItemCollection)
            mItems = value
        End Set
    End Property

    Private mItemSeleccionado As ItemBarraNavegacion
    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Property ItemSeleccionado() As ItemBarraNavegacion
        Get
            Return mItemSeleccionado
        End Get
        Set(ByVal value As ItemBarraNavegacion)
            ' Reselecting the current item returns early, so no event is raised and nothing is
            ' redrawn.
            If ItemSeleccionado Is value Then Exit Property
            'Deseleccionamos el Item anterior
            If Not ItemSeleccionado Is Nothing Then
                ItemSeleccionado.Boton.Seleccionado = False
                ItemSeleccionado.PanelPrincipal.Visible = False
                ItemSeleccionado.PanelSecundario.Visible = False
            Else
                For Each item As ItemBarraNavegacion In Me.Items
                    item.PanelPrincipal.Visible = False
                    item.PanelSecundario.Visible = False
                Next
            End If
            ' The label's layout is suspended while its text and image are changed together.
            lblTitulo.SuspendLayout()
            If Not value Is Nothing Then
                lblTitulo.Text = value.Titulo
                lblTitulo.Image = value.Imagen
                lblTitulo.ImageList = value.ImageList
                lblTitulo.ImageIndex = value.ImageIndex
                lblTitulo.Visible = True

                'Seleccionamos el item actual 
                value.Boton.Seleccionado = True
                value.PanelPrincipal.Visible = True
                value.PanelSecundario.Visible = True
            Else
                lblTitulo.Text = ""
                lblTitulo.Image = Nothing
                lblTitulo.ImageList = Nothing
                lblTitulo.Visible = False
            End If
            lblTitulo.ResumeLayout()
            ' The field is assigned before the event is raised, so handlers reading
            ' ItemSeleccionado see the new item.
            mItemSeleccionado = value
            Invalidate(True)
            RaiseEvent CambioItemSeleccionado(Me, New ItemEventArgs(ItemSeleccionado))
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property MostrarBotonRefrescar() As Boolean
        Get
            Return btnRefrescar.Visible
        End Get
        Set(ByVal value As Boolean)
            btnRefrescar.Visible = value
        End Set
    End Property

    <DefaultValue(GetType(Color), "LightSteelBlue")> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    Private mColorBoton As Color
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "Control")> _
    Public Property ColorBoton() As Color
        Get
            Return mColorBoton
        End Get
        Set(ByVal value As Color)
            mColorBoton = value
            ' Existing buttons are recoloured here, and buttons added later take the colour in
            ' AgregarItem.
            For Each bt As ItemBarraNavegacion In Items
                bt.Boton.ColorDeseleccionado = value
            Next
        End Set
    End Property

    Private mColorBotonSeleccionado As Color
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "121,165,187")> _
    Public Property ColorBotonSeleccionado() As Color
        Get
            Return mColorBotonSeleccionado
        End Get
        Set(ByVal value As Color)
            mColorBotonSeleccionado = value
            For Each bt As ItemBarraNavegacion In Items
                bt.Boton.ColorSeleccionado = value
            Next
        End Set
    End Property

    <Browsable(True), _
    DefaultValue(25)> _
    Public Property SplitterMinSize() As Integer
        Get
            Return Split.MinSize
        End Get
        Set(ByVal value As Integer)
            Split.MinSize = value
        End Set
    End Property

    <Browsable(True), _
    DefaultValue(25)> _
    Public Property SplitterMinExtra() As Integer
        Get
            Return Split.MinExtra
        End Get
        Set(ByVal value As Integer)
            Split.MinExtra = value
        End Set
    End Property

    ''' <summary>
    ''' This is the same width that is persisted under "AnchoIzquierdo".
    ''' </summary>
    <DefaultValue(150)> _
    Public Property AnchoPanelSecundario() As Integer
        Get
            Return pnIzquierdo.Width
        End Get
        Set(ByVal value As Integer)
            pnIzquierdo.Width = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the item's button to the button panel with the bar's current colours. The item's panels
    ''' are renamed before they are added, so that their names are unique within each target panel,
    ''' and they stay hidden until the item is selected. The handlers subscribed here are the same
    ''' four that QuitarItem removes.
    ''' </summary>
    Friend Sub AgregarItem(ByVal item As ItemBarraNavegacion)
        'Boton
        pnBotones.Controls.Add(item.Boton)
        item.Boton.ColorSeleccionado = ColorBotonSeleccionado
        item.Boton.ColorDeseleccionado = ColorBoton
        item.Boton.SendToBack()

        'PanelPrincipal
        Renombrar(pnPrincipal, item.PanelPrincipal)
        pnPrincipal.Controls.Add(item.PanelPrincipal)
        item.PanelPrincipal.SendToBack()
        item.PanelPrincipal.Visible = False

        'panelSecundario
        Renombrar(pnSecundario, item.PanelSecundario)
        pnSecundario.Controls.Add(item.PanelSecundario)
        item.PanelSecundario.SendToBack()
        item.PanelSecundario.Visible = False

        'Boton
        AddHandler item.OnClick, AddressOf BotonClick
        AddHandler item.TituloCambiado, AddressOf TituloCambiado
        AddHandler item.BotonSizeChanged, AddressOf BotonSizeChanged
        AddHandler item.BotonVisibleChanged, AddressOf BotonVisibleChanged

        RaiseEvent ItemAgregado(Me, New ItemEventArgs(item))
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Detaches the item's controls and handlers. If the item was selected, the first entry of
    ''' Items is selected instead, or Nothing when Count is 0. ItemEliminado is raised after that
    ''' reselection.
    ''' </summary>
    Friend Sub QuitarItem(ByVal item As ItemBarraNavegacion)
        'Boton
        pnBotones.Controls.Remove(item.Boton)

        'PanelPrincipal
        pnPrincipal.Controls.Remove(item.PanelPrincipal)

        'panelSecundario
        pnSecundario.Controls.Remove(item.PanelSecundario)

        'Boton
        RemoveHandler item.OnClick, AddressOf BotonClick
        RemoveHandler item.TituloCambiado, AddressOf TituloCambiado
        RemoveHandler item.BotonSizeChanged, AddressOf BotonSizeChanged
        RemoveHandler item.BotonVisibleChanged, AddressOf BotonVisibleChanged

        If ItemSeleccionado Is item Then
            If Items.Count > 0 Then
                Me.ItemSeleccionado = Items(0)
            Else
                Me.ItemSeleccionado = Nothing
            End If
        End If
        RaiseEvent ItemEliminado(Me, New ItemEventArgs(item))
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The sender must be an ItemBarraNavegacion, otherwise the CType cast throws.
    ''' </summary>
    Private Sub BotonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim bt As ItemBarraNavegacion = CType(sender, ItemBarraNavegacion)
        RaiseEvent BotonClickEvento(Me, New ItemEventArgs(bt))
        Me.ItemSeleccionado = bt
    End Sub

    ''' <summary>
    ''' Only the selected item's title change reaches the header, because other titles are not
    ''' shown.
    ''' </summary>
    Private Sub TituloCambiado(ByVal sender As Object, ByVal e As EventArgs)
        If ItemSeleccionado Is CType(sender, ItemBarraNavegacion) Then
            lblTitulo.Text = CType(sender, ItemBarraNavegacion).Titulo
        End If
    End Sub

    ''' <summary>
    ''' Appends the smallest numeric suffix, starting at 1, that no control in pnl already uses. For
    ''' example, "Panel" with "Panel1" and "Panel2" present becomes "Panel3". A suffix is appended
    ''' even when the bare name is free.
    ''' </summary>
    Private Shared Sub Renombrar(ByVal pnl As Panel, ByVal pnlBarra As PanelBarraNavegacion)
        Dim i As Integer = 1
        Do While pnl.Controls.ContainsKey(pnlBarra.Name & i)
            i += 1
        Loop
        pnlBarra.Name &= i
    End Sub

    ''' <summary>
    ''' Sets the panel's height to the sum of its visible children's heights. For example, three
    ''' visible 32-pixel buttons and one hidden button give 96. The height is assigned only when it
    ''' differs from the current value.
    ''' </summary>
    Private Sub AjustarAlturaPanelBotones()
        If Not pnBotones Is Nothing Then
            Dim h As Integer = 0
            For Each ct As Control In pnBotones.Controls
                If ct.Visible Then h += ct.Height
            Next
            If pnBotones.Height <> h Then pnBotones.Height = h
        End If
    End Sub

    ''' <summary>
    ''' Adding or removing controls, and size or visibility changes of item buttons, all recompute
    ''' the button panel's height.
    ''' </summary>
    Private Sub PanelBotones_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles pnBotones.ControlAdded
        AjustarAlturaPanelBotones()
    End Sub

    Private Sub PanelBotones_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles pnBotones.ControlRemoved
        AjustarAlturaPanelBotones()
    End Sub

    Private Sub BotonSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        AjustarAlturaPanelBotones()
    End Sub

    Private Sub BotonVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        AjustarAlturaPanelBotones()
    End Sub

    ''' <summary>
    ''' Performs no action of its own and forwards the click to BotonRefrescarClick with the
    ''' original arguments.
    ''' </summary>
    Private Sub btnRefrescar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefrescar.Click
        RaiseEvent BotonRefrescarClick(Me, e)
    End Sub

End Class

End Namespace
