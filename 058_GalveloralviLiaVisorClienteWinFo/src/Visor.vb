' A WinForms user control that shows an Aplicacion model: it mirrors the model's toolbar
' collections as ToolStrips in the top panel of a ToolStripContainer, shows or hides a menu from
' the model's properties, and keeps a collapsible heading tree in a SplitContainer. The
' constructor subscribes to the model's collection, selection and property events, and Load sets
' the UI culture and builds the toolbar, menu and tree. Selecting a form attaches that form's tree
' and help handlers, and deselecting it detaches them. Model toolbars, ToolStrips and their items
' point to each other through Tag, which is how later add, remove and click events find their
' counterpart. The model's quit event or the parent form closing runs SortirAplicacio, which
' removes every subscription.
Imports Galvelor.alviLia.Visor.Negocio
Imports Galvelor.alviLia.Visor.Base
Imports System.ComponentModel

Public Class Visor
  Inherits UserControl

  ''' <summary>
  ''' The model that every handler reads; it is set once in the constructor.
  ''' </summary>
  Private _aplicacio As Aplicacion
  ''' <summary>
  ''' The last splitter distance that was wider than the collapse threshold; ArbreEpigrafs_OnShow
  ''' restores it when the tree is shown again.
  ''' </summary>
  Private panellAmplada As Integer

  ''' <summary>
  ''' The collapse button's text switches between these two characters; the FontChanged handler
  ''' forces the button to the Marlett font.
  ''' </summary>
  Private Const chrMaximitzar As Char = "2"c
  Private Const chrMinimitzar As Char = "0"c

  ''' <summary>
  ''' When this is unset, the UICulture getter falls back to es-ES.
  ''' </summary>
  Private _uiCulture As String

  Dim _tbrStandard As New ToolBarVisorStandard
  ''' <summary>
  ''' CanviarMenuVisor adds this menu to Controls or removes it; Load initialises it and the
  ''' toolbar.
  ''' </summary>
  Dim _menStandard As New MenuVisorStandard

  'Contindrà l'últim formulari seleccionat per l'usuari
  Private _formulariMostrat As Formulari = Nothing

  ''' <summary>
  ''' InitializeComponent must run before the button and splitter are touched, and the designer's
  ''' splitter distance becomes the first remembered width.
  ''' </summary>
  Public Sub New(ByVal app As Aplicacion)
    _aplicacio = app
    InitializeComponent()
    Me.TabStop = False

    ' Afegir qualsevol inicialització després de la crida a InitializeComponent().
    btnMinimitzarArbre.Text = chrMinimitzar
    panellAmplada = splitContenidor.SplitterDistance

    'Mostra o no el menú del Visor depenent de de les propietats
    CanviarMenuVisor()
    AfegirHandlers()

  End Sub

  ''' <summary>
  ''' Only Formulari items are handled. _formulariMostrat is not cleared on deselection, so
  ''' SortirAplicacio may remove handlers that are already gone; RemoveHandler on an absent delegate
  ''' does nothing.
  ''' </summary>
  Private Sub Formularis_OnItemSelect(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
    If TypeOf item Is Negocio.Formulari Then
      If item.Selected Then
        _formulariMostrat = CType(item, Negocio.Formulari)
        AfegeixHandlersFormulari(_formulariMostrat)
      Else
        EliminaHandlersFormulari(CType(item, Negocio.Formulari))
      End If
    End If
  End Sub

#Region "Events de la herencia desde la Aplicacio --> COL·LECCIÓ TOOLBAR, FormulariS, PROPIETATS"

  ''' <summary>
  ''' Called once from the constructor; EliminarHandlers undoes it with matching AddressOf delegates
  ''' during SortirAplicacio.
  ''' </summary>
  Private Sub AfegirHandlers()
    AddHandler _aplicacio.ToolBars.OnItemCollectionAdd, AddressOf ToolBars_OnItemCollectionAdd
    AddHandler _aplicacio.ToolBars.OnItemCollectionRemove, AddressOf ToolBars_OnItemCollectionRemove
    AddHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
    AddHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange
  End Sub

  Private Sub EliminarHandlers()
    RemoveHandler _aplicacio.ToolBars.OnItemCollectionAdd, AddressOf ToolBars_OnItemCollectionAdd
    RemoveHandler _aplicacio.ToolBars.OnItemCollectionRemove, AddressOf ToolBars_OnItemCollectionRemove
    RemoveHandler _aplicacio.Formularis.OnItemSelect, AddressOf Formularis_OnItemSelect
    RemoveHandler _aplicacio.Propietats.OnChange, AddressOf Propietats_OnChange
  End Sub

  Private Sub AfegeixHandlersFormulari(ByVal formulari As Formulari)
    ' The guard is needed because SortirAplicacio passes _formulariMostrat, which is Nothing if no
    ' form was ever selected.
    If Not formulari Is Nothing Then
      AddHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
      AddHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose
      AddHandler formulari.OnShowAjuda, AddressOf Formulari_OnShowAjuda
    End If
  End Sub

  Private Sub EliminaHandlersFormulari(ByVal formulari As Formulari)
    If Not formulari Is Nothing Then
      RemoveHandler formulari.ArbreEpigrafs.OnShow, AddressOf ArbreEpigrafs_OnShow
      RemoveHandler formulari.ArbreEpigrafs.OnClose, AddressOf ArbreEpigrafs_OnClose
      RemoveHandler formulari.OnShowAjuda, AddressOf Formulari_OnShowAjuda
    End If
  End Sub

  Private Sub Propietats_OnChange(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
    If TypeOf item Is Negocio.Propietats Then
      CanviarMenuVisor()
      'Ens assegurem d'emmagatemar a la superfície física de mostrar el visor els canvis fets al mateix (apareix i desapareix ToolBar)
      Me.splitContenidor.Invalidate(True)
    End If
  End Sub

#End Region

#Region "Mètodes privats"

  Private Sub CanviarMenuVisor()
    ' The Contains checks keep repeated property changes idempotent, so the menu is never added
    ' twice or removed when absent.
    If _aplicacio.Propietats.MostrarMenu Then
      If Not Me.Controls.Contains(_menStandard) Then
        Me.Controls.Add(_menStandard)
      End If
    Else
      If Me.Controls.Contains(_menStandard) Then
        Me.Controls.Remove(_menStandard)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Two kinds of item arrive here. The tree itself is made visible and widened again. A navigation
  ''' node is selected and raised through NodeEpigrafSelect with cancellable args, and navigation
  ''' runs only when no subscriber sets Cancel.
  ''' </summary>
  Private Sub ArbreEpigrafs_OnShow(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
    If TypeOf item Is Negocio.ArbreEpigrafs Then
      If Not item.Visible Then
        item.Visible = True
      End If
      ' For example, if the user last dragged the splitter to 180, the tree reopens at 180.
      splitContenidor.SplitterDistance = panellAmplada

    Else
      'És un NodeArbreNavegacio

      'Es l'envento lligat als fills de l'arbre
      If TypeOf item Is Negocio.NodeArbreNavegacio Then
        Dim node As NodeArbreNavegacio = CType(item, NodeArbreNavegacio)
        item.Selected = True
        'Disparem l'esdeveniment local
        Dim args As New CancelEventArgs
        RaiseEvent NodeEpigrafSelect(node, args)

        'Si el cancel no s'activa, aquí fem la gestió d'anar al camp
        If Not args.Cancel Then
          MostraNode(node)
        End If
      End If
    End If
  End Sub

  Private Sub ArbreEpigrafs_OnClose(ByVal item As Base.ItemBase, ByVal e As System.EventArgs)
    If TypeOf item Is Negocio.ArbreEpigrafs Then
      If item.Visible Then
        item.Visible = False
      End If
      ' Collapsing sets the width to the button width plus 3; for a 20 px button that is 23,
      ' exactly the threshold that splitContenidor_SplitterMoved treats as collapsed.
      splitContenidor.SplitterDistance = btnMinimitzarArbre.Width + 3
    End If
  End Sub

  Private Sub Formulari_OnShowAjuda(ByVal sender As Object, ByVal e As ItemEventArgs)
    If TypeOf e.Item Is NodeArbreNavegacio Then
      MostraAjudaNodeArbreNavegacio(CType(e.Item, NodeArbreNavegacio))
    End If
  End Sub

  Private Sub MostraAjudaNodeArbreNavegacio(ByVal node As NodeArbreNavegacio)
    ' The help dialog is modal, so Dispose runs only after the user closes it.
    Dim frmAjuda As New frmAjudaEpigraf(node)
    frmAjuda.ShowDialog()
    frmAjuda.Dispose()
  End Sub

  ''' <summary>
  ''' Only Camp nodes navigate. NumeroPagina is 1-based and Pagines is 0-based: with page 3
  ''' requested, page 1 active and 5 pages, Item(2) is shown if it is viewable. If that page is
  ''' already active, or the number falls outside 1..Count, the page step is skipped.
  ''' </summary>
  Private Sub MostraNode(ByVal node As NodeArbreNavegacio)
    If Not node.Selected Then
      node.Selected = True
    End If
    If node.Tipus = NodeArbreNavegacio.eTipusNode.Camp Then
      '1. Si la página no és la activa, la mostra
      Dim numPagina As Integer = node.NumeroPagina
      If numPagina <> _aplicacio.ActiveFormulario.Pagines.IndexOf(_aplicacio.ActiveFormulario.ActivePagina) + 1 AndAlso numPagina <= _aplicacio.ActiveFormulario.Pagines.Count AndAlso numPagina > 0 Then
        Dim pagina As Negocio.Pagina = _aplicacio.ActiveFormulario.Pagines.Item(numPagina - 1)
        If pagina.Visualitzable Then pagina.Show()
      End If
      '2. Mostra el camp
      Dim codiVisual As Integer = node.CodiVisual
      ' The field is skipped when it is already active; otherwise it is looked up by its visual
      ' code in ActivePagina, which is read after the page step.
      If (_aplicacio.ActiveCamp Is Nothing) OrElse _aplicacio.ActiveCamp.CodiVisual <> codiVisual Then
        Dim camp As Negocio.Camp = _aplicacio.ActivePagina.Camps.ItemPerCodiVisual(codiVisual)
        If Not camp Is Nothing Then
          camp.Show()
        End If
      End If
    End If
  End Sub

#End Region

#Region "Propietats de la part del Visor"

  ''' <summary>
  ''' The getter reports only the top panel, while the setter changes all four panels together.
  ''' </summary>
  Public Property MostrarPanellsToolbars() As Boolean
    Get
      Return ToolStripContainer.TopToolStripPanelVisible
    End Get
    Set(ByVal value As Boolean)
      ToolStripContainer.TopToolStripPanelVisible = value
      ToolStripContainer.BottomToolStripPanelVisible = value
      ToolStripContainer.LeftToolStripPanelVisible = value
      ToolStripContainer.RightToolStripPanelVisible = value
    End Set
  End Property

  'Valors equivalents a Thread.CurrentThread.CurrentCulture.Name
  'Per defecte és es-ES. També podem trobar ca (català), en (anglès), entre d'altres.
  Public Property UICulture() As String
    Get
      ' In VB, Nothing = String.Empty is True, so an unset field also returns es-ES.
      If _uiCulture = String.Empty Then
        Return "es-ES"
      Else
        Return _uiCulture
      End If
    End Get
    Set(ByVal value As String)
      _uiCulture = value
    End Set
  End Property

#End Region

#Region "Handlers specifics del Visor"

  ''' <summary>
  ''' ArbreEpigrafs_OnShow raises this for a navigation node; a subscriber that sets e.Cancel stops
  ''' MostraNode from running.
  ''' </summary>
  Public Delegate Sub NodeEpigrafSeleccionat(ByVal nodeEpigraf As NodeArbreNavegacio, ByVal e As CancelEventArgs)

  Public Event NodeEpigrafSelect As NodeEpigrafSeleccionat

  Private Sub btnMinimitzarArbre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimitzarArbre.Click
    ' A new AccionsVisor is created on every click, and the toggle itself is left to it.
    Dim accions As New AccionsVisor(_aplicacio)
    accions.CanviarVisibilitatArbreEpigrafs()
  End Sub

  Private Sub splitContenidor_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitContenidor.SplitterMoved
    ' With a 20 px button the threshold is 23. A wider distance is remembered as the expanded
    ' width; 23 or less closes the tree through the active form's model, so ActiveFormulario must
    ' be set.
    If splitContenidor.SplitterDistance > btnMinimitzarArbre.Width + 3 Then
      panellAmplada = splitContenidor.SplitterDistance
      btnMinimitzarArbre.Text = chrMinimitzar
    Else
      _aplicacio.ActiveFormulario.ArbreEpigrafs.Close()
      btnMinimitzarArbre.Text = chrMaximitzar
    End If
  End Sub

  Private Sub btnMinimitzarArbre_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimitzarArbre.FontChanged
    If btnMinimitzarArbre.Font.FontFamily.Name <> "Marlett" Then
      ' Setting Font raises FontChanged again. The family-name check stops the second call from
      ' recursing; where Marlett is not installed the font falls back to another family, and it is
      ' not set, or every call would recurse.
      Dim marlett As New Font(New FontFamily("Marlett"), 6.5, FontStyle.Regular, GraphicsUnit.Point, CType(2, Byte))
      If marlett.FontFamily.Name = "Marlett" Then btnMinimitzarArbre.Font = marlett
    End If
  End Sub

#End Region

#Region "Handlers dels objectes descrits al TOOLBAR.XML --> COL·LECCIÓ TOOLBAR, COL·LECCIÓ TOOLBARITEMCOLLECTION"

  ''' <summary>
  ''' Builds one ToolStrip per model ToolBar and links the two both ways through Tag; FindByTag
  ''' later finds the strip by its Tag, and the remove handler reaches it through bar.Tag.
  ''' Subscribing to the bar's item collection keeps its buttons mirrored.
  ''' </summary>
  Private Sub ToolBars_OnItemCollectionAdd(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
    Dim bars As ToolBarCollection = TryCast(collection, ToolBarCollection)
    If Not bars Is Nothing Then
      Dim bar As ToolBar = TryCast(e.Item, ToolBar)

      Dim newBar As New ToolStrip()
      newBar.Tag = bar
      newBar.Name = bar.Name

      'Obtenim una nova posició assenyalada a les característiques de la toolbar inserida i també a la darrera de la col.lecció desitjada
      PositionNewBar(newBar)
      ' PositionNewBar runs before this Add, so the first existing strip is still the reference
      ' for Dock.
      Me.ToolStripContainer.TopToolStripPanel.Controls.Add(newBar)
      bar.Tag = newBar

      AddHandler newBar.ItemClicked, AddressOf NewBar_OnItemClicked

      AddHandler bar.Items.OnItemCollectionAdd, AddressOf Items_OnItemCollectionAdd
      AddHandler bar.Items.OnItemCollectionRemove, AddressOf Items_OnItemCollectionRemove

    End If
  End Sub

  ''' <summary>
  ''' Reverses ToolBars_OnItemCollectionAdd, reaching the strip through the Tag set there.
  ''' </summary>
  Private Sub ToolBars_OnItemCollectionRemove(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
    Dim bars As ToolBarCollection = TryCast(collection, ToolBarCollection)
    If Not bars Is Nothing Then
      Dim bar As ToolBar = TryCast(e.Item, ToolBar)
      Dim newBar As ToolStrip = TryCast(bar.Tag, ToolStrip)

      RemoveHandler newBar.ItemClicked, AddressOf NewBar_OnItemClicked

      RemoveHandler bar.Items.OnItemCollectionAdd, AddressOf Items_OnItemCollectionAdd
      RemoveHandler bar.Items.OnItemCollectionRemove, AddressOf Items_OnItemCollectionRemove

      Me.ToolStripContainer.TopToolStripPanel.Controls.Remove(newBar)

    End If
  End Sub

  ''' <summary>
  ''' The model item's Tag must already hold a ToolStripSeparator, ToolStripButton or
  ''' ToolStripLabel; anything else throws with a resource message. The item is appended to the
  ''' strip whose Tag is the parent ToolBar.
  ''' </summary>
  Private Sub Items_OnItemCollectionAdd(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
    Dim arr As ToolBarItemCollection = TryCast(collection, ToolBarItemCollection)
    If Not arr Is Nothing Then
      Dim tbrI As ToolBarItem = TryCast(e.Item, ToolBarItem)
      Dim tbs As ToolStripItem
      If TypeOf tbrI.Tag Is ToolStripSeparator Then
        tbs = CType(tbrI.Tag, ToolStripSeparator)
      ElseIf TypeOf tbrI.Tag Is ToolStripButton Then
        tbs = CType(tbrI.Tag, ToolStripButton)
      ElseIf TypeOf tbrI.Tag Is ToolStripLabel Then
        tbs = CType(tbrI.Tag, ToolStripLabel)
      Else
        Throw New Exception(My.Resources.Missatges.Visor_ErrorTipusBotoToolbar)
      End If
      Dim tbr As ToolBar = TryCast(arr.Parent, ToolBar)
      CType(Me.FindByTag(Me.ToolStripContainer.TopToolStripPanel.Controls, tbr), ToolStrip).Items.Add(tbs)
    End If
  End Sub

  Private Sub PositionNewBar(ByVal bar As ToolStrip)
    ' The new strip copies the Dock of the first strip; with an empty panel it keeps its default.
    If Me.ToolStripContainer.TopToolStripPanel.Controls.Count > 0 Then
      bar.Dock = Me.ToolStripContainer.TopToolStripPanel.Controls(0).Dock
    End If

  End Sub

  Private Sub Items_OnItemCollectionRemove(ByVal collection As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
    Dim arr As ToolBarItemCollection = TryCast(collection, ToolBarItemCollection)
    If Not arr Is Nothing Then
      Dim tbr As ToolBar = TryCast(arr.Parent, ToolBar)
      Dim ts As ToolStrip = CType(Me.FindByTag(Me.ToolStripContainer.TopToolStripPanel.Controls, tbr), ToolStrip)
      If Not ts Is Nothing Then
        Dim tbb As ToolStripItem = Nothing
        ' The scan has no early exit, so if several items carry the same tag, only the last match
        ' is removed.
        For Each tsList As ToolStripItem In ts.Items
          If tsList.Tag Is e.Item Then
            tbb = tsList
          End If
        Next
        If Not tbb Is Nothing Then
          ts.Items.Remove(tbb)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Only buttons are forwarded, and labels and separators are ignored. The clicked button is
  ''' passed to its model item's Click.
  ''' </summary>
  Private Sub NewBar_OnItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
    If TypeOf e.ClickedItem Is System.Windows.Forms.ToolStripButton Then
      Dim boto As ToolStripButton = CType(e.ClickedItem, System.Windows.Forms.ToolStripButton)
      Dim tbri As ToolBarItem = TryCast(boto.Tag, ToolBarItem)
      If Not tbri Is Nothing Then
        tbri.Click(boto)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Matches by reference with Is and returns the first hit, or Nothing when no control carries
  ''' that tag.
  ''' </summary>
  Private Function FindByTag(ByVal controls As Control.ControlCollection, ByVal tag As Object) As Control
    Dim ret As Control = Nothing
    For Each c As Control In controls
      If c.Tag Is tag Then
        ret = c
        Exit For
      End If
    Next
    Return ret
  End Function

#End Region

#Region ".Net carrega el Visor"

  Private Sub Visor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' The culture is changed before the toolbar, menu and tree are built, so resources read
    ' afterwards follow it.
    My.Application.ChangeUICulture(Me.UICulture)

    'Construeix la toolbar
    _tbrStandard.Inicialitza(_aplicacio)

    'Construeix el menú
    _menStandard.Inicialitza(_aplicacio)

    'Inicialitza el Treeview amb els noms dels formularis
    arbreFormulari.Inicialitza()

    'Handlers de la part del Visor
    AddHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit

    'Handlers del Formulari Pare
    If Me.ParentForm IsNot Nothing Then
      ' The parent form is known only once the control is hosted, which is why this subscription
      ' is made at Load rather than in the constructor.
      AddHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
    End If
  End Sub

  Private Sub ParentForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    ' Whichever of quit or close fires first, SortirAplicacio unsubscribes from both, so teardown
    ' runs once.
    SortirAplicacio()
  End Sub

  Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As System.EventArgs)
    SortirAplicacio()
  End Sub

  ''' <summary>
  ''' Removes the quit and close subscriptions, the shown form's handlers and the model handlers
  ''' added in the constructor.
  ''' </summary>
  Private Sub SortirAplicacio()
    'Handlers de la part del Visor
    RemoveHandler _aplicacio.OnQuit, AddressOf Aplicacion_OnQuit

    'Handlers del Formulari Pare
    If Me.ParentForm IsNot Nothing Then
      RemoveHandler Me.ParentForm.FormClosed, AddressOf ParentForm_FormClosed
    End If

    EliminaHandlersFormulari(_formulariMostrat)

    EliminarHandlers()
  End Sub

#End Region

End Class
