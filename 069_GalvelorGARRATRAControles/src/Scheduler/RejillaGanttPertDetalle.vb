' A grid control that can also show its data as a Pert diagram or a Gantt chart, switched with
' three buttons in a title panel. The constructor gives both diagrams one shared GestorItems.
' AgregarItems fills it, recalculates levels and orders, then redraws both diagrams. Selection is
' kept in step both ways: a new current row in the grid selects the item holding that row, and an
' item selected in a diagram selects its row in the grid. TipoVision and SoloRejilla together
' decide, through ActualizarBotones, which diagram is visible and which button looks selected.
Imports System.Collections.Generic

Namespace Scheduler
<System.ComponentModel.ToolboxItem(True)> _
Public Class RejillaGanttPertDetalle
    Inherits RejillaDetalle.RejillaGrupo

    ''' <summary>
    ''' VisionRejilla hides both diagrams, so only the grid remains.
    ''' </summary>
    Public Enum EnumTipoVision
        VisionRejilla
        VisionPert
        VisionGantt
    End Enum

    ' Clase con los datos relativos de un item seleccionado en la rejilla
    Public Class ItemSeleccionadoEventArgs
        Inherits EventArgs

        Public Fila As DataRow

        Public Sub New(ByVal _fila As DataRow)
            Fila = _fila
        End Sub
    End Class

    ' fila seleccionada ha cambiado
    Public Delegate Sub ItemSeleccionadoCambiadoEventHandler()

    ''' <summary>
    ''' Raised from the shared gestor's context-menu event with this control as sender, passing the
    ''' gestor's ContextMenuEventArgs on unchanged.
    ''' </summary>
    Public Event CompletarContextMenu As EventHandler(Of ContextMenuEventArgs)

    Public Event ItemSeleccionadoCambiado As ItemSeleccionadoCambiadoEventHandler

    ''' <summary>
    ''' When True, the title panel and both diagrams are hidden. ActualizarBotones also checks it,
    ''' so changing TipoVision cannot bring a diagram back.
    ''' </summary>
    Private bSoloRejilla As Boolean

    ''' <summary>
    ''' Kept apart from bSoloRejilla, so leaving grid-only mode shows the last chosen view again.
    ''' </summary>
    Private mTipoVision As EnumTipoVision


    Public Sub New()
        InitializeComponent()

        bSoloRejilla = False
        mTipoVision = EnumTipoVision.VisionPert
        lblTituloSuperior.Font = Rejilla.Propiedades.FuenteTextoTitulo
        ' The grid's own title is hidden because lblTituloSuperior shows it. SoloRejilla turns it
        ' back on when the title panel is hidden.
        Rejilla.Propiedades.TituloVisible = False

        ' One GestorItems is shared by the Gantt and the Pert views, so both show the same items
        ' and the same selection. Other members reach it through EvneniaPert1.Gestor only because it
        ' is the same object.
        Dim gestor As New GestorItems
        Me.EvneniaGantt1.AsignarGestor(gestor)
        Me.EvneniaPert1.Gestor = gestor


        AddHandler gestor.CompletarContextMenuEvent, AddressOf gestorIts_CompletarContextMenu
        AddHandler gestor.ItemDoubleClickEvent, AddressOf gestorIts_ItemDoubleClickEvent
        AddHandler gestor.ItemSeleccionadoEvent, AddressOf gestorIts_ItemSeleccionadoEvent

        ' Goes through the TipoVision setter so that the Pert view becomes visible and its button
        ' is highlighted. Assigning mTipoVision above does neither.
        btnPertt_Click(btnPert, New EventArgs())
    End Sub


    <System.ComponentModel.DefaultValue(False)> Public Property SoloRejilla() As Boolean
        Get
            Return bSoloRejilla
        End Get
        Set(ByVal Value As Boolean)

            bSoloRejilla = Value

            ' Entering grid-only mode shows the grid's own title, since the panel label goes away.
            ' Leaving it hides both diagrams, then ActualizarBotones shows the one that matches
            ' mTipoVision.
            If bSoloRejilla Then

                PanelTitulo.Visible = False
                EvneniaGantt1.Visible = False
                EvneniaPert1.Visible = False
                Rejilla.Propiedades.TituloVisible = True

            Else
                PanelTitulo.Visible = True
                EvneniaGantt1.Visible = False
                EvneniaPert1.Visible = False

                ActualizarBotones()

            End If

        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DefaultValue("")> _
    Public Overrides Property TituloRejilla() As String
        Get
            Return MyBase.TituloRejilla
        End Get
        Set(ByVal Value As String)
            ' Written to both the base title and the upper label, so the text appears whether or
            ' not grid-only mode is on.
            MyBase.TituloRejilla = Value
            lblTituloSuperior.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwarded only to the Pert view, although the Gantt view shares the same gestor.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> Public Property MostrarSeleccion() As Boolean
        Get
            Return EvneniaPert1.MostrarSeleccion
        End Get
        Set(ByVal Value As Boolean)
            EvneniaPert1.MostrarSeleccion = Value
        End Set
    End Property

#Region " Propiedades del gantt "

    ''' <summary>
    ''' Each property in this region only reads and writes the Gantt control; nothing is stored in
    ''' this class.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DefaultValue(20)> Public Property AltoItem() As Integer
        Get
            Return EvneniaGantt1.AltoItem
        End Get
        Set(ByVal Value As Integer)
            EvneniaGantt1.AltoItem = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property FechaInicio() As Date
        Get
            Return EvneniaGantt1.FechaInicio
        End Get
        Set(ByVal Value As Date)
            EvneniaGantt1.FechaInicio = Value
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property FechaFin() As Date
        Get
            Return EvneniaGantt1.FechaFin
        End Get
        Set(ByVal Value As Date)
            EvneniaGantt1.FechaFin = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property PrimeraFechaVisible() As System.DateTime
        Get
            Return EvneniaGantt1.PrimeraFechaVisible
        End Get
        Set(ByVal Value As System.DateTime)
            EvneniaGantt1.PrimeraFechaVisible = Value
        End Set
    End Property


    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DefaultValue(0.4)> Public Property PixelesPorHora() As Single
        Get
            Return EvneniaGantt1.PixelesPorHora
        End Get
        Set(ByVal Value As Single)
            EvneniaGantt1.PixelesPorHora = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> Public Property SabadosFestivos() As Boolean
        Get
            Return EvneniaGantt1.SabadosFestivos
        End Get
        Set(ByVal Value As Boolean)
            EvneniaGantt1.SabadosFestivos = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The steps run in this order: every item is added first, then each item in the gestor,
    ''' including ones added earlier, recalculates its level. After that the gestor recomputes
    ''' orders, the current row's item is selected, Pert positions are recomputed and the Gantt
    ''' chart is refreshed.
    ''' </summary>
    Sub AgregarItems(ByVal listaItems As List(Of Item))

        For Each it As Item In listaItems
            EvneniaPert1.Gestor.AgregarItem(it)
        Next

        For Each it As Item In EvneniaPert1.Gestor.DameListaItems()
            it.RecalculaNivel()
        Next

        EvneniaPert1.Gestor.RecalculaOrdenes()

        ' This runs after the items are added, so the grid's current row can be matched to one of
        ' the new items.
        ActualizarSeleccionado()

        EvneniaPert1.ActualizaPosiciones()

        EvneniaGantt1.Refrescar()
    End Sub


    Sub Clear()
        ' Only the view that is visible is redrawn: Pert by Invalidate, Gantt by Refrescar. In
        ' grid-only mode neither diagram is redrawn.
        If (Not EvneniaPert1.Gestor Is Nothing) Then
            EvneniaPert1.Gestor.Limpiar()
        End If

        If (Me.EvneniaPert1.Visible) Then
            Me.EvneniaPert1.Invalidate()
        ElseIf (Me.EvneniaGantt1.Visible) Then
            Me.EvneniaGantt1.Refrescar()
        End If
    End Sub

    Public Overrides Sub EstableceImagenRejilla(ByVal imagen As Image)
        MyBase.EstableceImagenRejilla(imagen)

        ' The same image is shown on the grid and on the upper title label.
        lblTituloSuperior.Image = imagen
    End Sub

#Region " Eventos de los botones "

    Private Sub btnGantt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGantt.Click

        ' Each button only sets TipoVision; the property setter updates visibility and button
        ' colours.
        TipoVision = EnumTipoVision.VisionGantt

    End Sub

    Private Sub btnPertt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPert.Click

        TipoVision = EnumTipoVision.VisionPert

    End Sub

    Private Sub btnRejilla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRejilla.Click

        TipoVision = EnumTipoVision.VisionRejilla


    End Sub

#End Region

    Private Sub RejillaFilaIndiceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rejilla.FilaIndiceChanged
        ' Moves the diagram selection to the grid's new current row.
        ActualizarSeleccionado()
    End Sub


    Private Sub gestorIts_CompletarContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        RaiseEvent CompletarContextMenu(Me, e)
    End Sub

    Private Sub gestorIts_ItemDoubleClickEvent(ByVal sender As Object, ByVal e As GestorItems.ItemEventArgs)

        ' Passes the double-clicked item's DataRow to FuncDobleClick.
        FuncDobleClick(e.Item.Fila)

    End Sub


    Private Sub gestorIts_ItemSeleccionadoEvent(ByVal sender As Object, ByVal e As GestorItems.ItemEventArgs)

        ' This is the other half of the two-way sync: a diagram selection moves the grid to the
        ' item's row.
        Rejilla.SeleccionarFila(e.Item.Fila)

    End Sub

    Private Sub Rejilla_ConfiguracionRejillaAplicada(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rejilla.ConfiguracionRejillaAplicada
        ' Once a grid configuration is applied, the Pert view selects its current item again.
        EvneniaPert1.SeleccionarItemActual()
    End Sub


    ''' <summary>
    ''' Items are matched to the grid's current row by reference (Is), not by value. The first match
    ''' wins. If no item holds that row, for example after Clear, the selection stays unchanged.
    ''' </summary>
    Private Sub ActualizarSeleccionado()

        For Each it As Item In EvneniaPert1.Gestor.DameListaItems()
            If (it.Fila Is Rejilla.FilaActual) Then
                EvneniaPert1.Gestor.SeleccionarItem(it)
                Exit For
            End If
        Next

    End Sub

#Region " Visión Actual "

    <System.ComponentModel.DefaultValue(GetType(EnumTipoVision), "VisionPert")> Public Property TipoVision() As EnumTipoVision
        Get
            Return mTipoVision
        End Get
        Set(ByVal nNuevoValor As EnumTipoVision)
            ' ActualizarBotones is called even when the value does not change, so setting the same
            ' view again repaints the buttons.
            mTipoVision = nNuevoValor
            ActualizarBotones()
        End Set
    End Property

    Private Sub ActualizarBotones()

        ' Example: with VisionGantt and bSoloRejilla False, the Gantt is shown and the Pert
        ' hidden. With bSoloRejilla True, both are hidden.
        EvneniaPert1.Visible = (mTipoVision = EnumTipoVision.VisionPert) AndAlso Not bSoloRejilla
        EvneniaGantt1.Visible = (mTipoVision = EnumTipoVision.VisionGantt) AndAlso Not bSoloRejilla


        Select Case TipoVision
            Case EnumTipoVision.VisionRejilla
                Me.EstablecerColoresSeleccion(btnRejilla)
                Me.ResetColoresFondoBoton(btnPert)
                Me.ResetColoresFondoBoton(btnGantt)

                ' Only the grid-only view hides the grid title here; the other two cases leave it
                ' as it is.
                Rejilla.Propiedades.TituloVisible = False

            Case EnumTipoVision.VisionPert
                Me.ResetColoresFondoBoton(btnRejilla)
                Me.EstablecerColoresSeleccion(btnPert)
                Me.ResetColoresFondoBoton(btnGantt)

            Case EnumTipoVision.VisionGantt
                Me.ResetColoresFondoBoton(btnRejilla)
                Me.ResetColoresFondoBoton(btnPert)
                Me.EstablecerColoresSeleccion(btnGantt)

        End Select

        ' Passing True repaints the panel's child buttons as well, so their new colours appear.
        PanelTitulo.Invalidate(True)

    End Sub

    Private Sub EstablecerColoresSeleccion(ByVal btn As Botones.Boton)

        ' Each end colour is its start colour passed through Util.Oscurecer with 30, giving the
        ' selected button a dark gradient.
        btn.ColorFondo = Color.DarkBlue
        btn.ColorFondoFin = Util.Oscurecer(Color.DarkBlue, 30)
        btn.ColorFondoOver = Color.SteelBlue
        btn.ColorFondoOverFin = Util.Oscurecer(Color.SteelBlue, 30)
        btn.ColorFondoPressed = Color.DarkCyan
        btn.ColorFondoPressedFin = Util.Oscurecer(Color.DarkCyan, 30)

    End Sub

    Private Sub ResetColoresFondoBoton(ByVal btn As Botones.Boton)

        ' Light fixed colours mark a button as not selected; they are the counterpart of
        ' EstablecerColoresSeleccion.
        btn.ColorFondo = Color.LightSteelBlue
        btn.ColorFondoFin = Color.SteelBlue
        btn.ColorFondoOver = Color.Lavender
        btn.ColorFondoOverFin = Color.LightSteelBlue
        btn.ColorFondoPressed = Color.LightBlue
        btn.ColorFondoPressedFin = Color.LightSteelBlue

    End Sub

#End Region 'Visión Actual

End Class
End Namespace
