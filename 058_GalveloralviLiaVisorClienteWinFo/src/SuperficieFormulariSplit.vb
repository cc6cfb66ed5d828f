' Hosts up to two page surfaces in a split container and keeps them in step with the application's
' page and viewer collections. Showing a form page either points the active viewer at the new page
' or creates a viewer. Adding that viewer to the collection raises the add event, which builds a
' SuperficiePagina in a free panel and halves the split. Removing a viewer disposes its surface,
' moves any Panel2 surface into Panel1 and collapses Panel2; this happens when its page closes,
' when the splitter is dragged nearly shut, or on a double-click. Zoom, scroll and selection
' events go to the surface whose VisorPagina matches the sender, and the collection handlers live
' from Load until the application quits or the parent form closes.
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Visor.Negocio
Partial Public Class SuperficieFormulariSplit


  Private _orientacioActual As Aplicacion.eOrientacioSplit
  ''' <summary>
  ''' The application model whose property, form and viewer collections drive every change in this
  ''' control; set once in the constructor.
  ''' </summary>
  Private _aplicacio As Aplicacion


  ''' <summary>
  ''' Builds the designer controls first, since splitContenidor exists only after
  ''' InitializeComponent, then leaves only Panel1 open so the first viewer's surface goes there.
  ''' </summary>
  Public Sub New(ByVal app As Aplicacion)
    MyBase.New()

    Me._aplicacio = app

    Me.InitializeComponent()
    Me.splitContenidor.Panel2Collapsed = True
    Me.splitContenidor.Panel1Collapsed = False
  End Sub

  ''' <summary>
  ''' AfegirHandlers and EliminarHandlers must list the same events with the same handlers,
  ''' otherwise a handler stays attached to the application's collections after the control exits.
  ''' </summary>
  Private Sub AfegirHandlers()
    AddHandler Me._aplicacio.Propietats.OnChange, AddressOf Me.Propietats_OnChange
    AddHandler Me._aplicacio.Formularis.OnItemCollectionRemove, AddressOf Me.Formularis_OnItemCollectionRemove
    AddHandler Me._aplicacio.Formularis.OnItemShow, AddressOf Me.Formularis_OnItemShow
    AddHandler Me._aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf Me.VisorsPagines_OnItemCollectionAdd
    AddHandler Me._aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf Me.VisorsPagines_OnItemCollectionRemove
    AddHandler Me._aplicacio.VisorsPagines.OnItemShow, AddressOf Me.VisorsPagines_OnItemShow
    AddHandler Me._aplicacio.VisorsPagines.OnZoom, AddressOf Me.VisorsPagines_OnZoom
    AddHandler Me._aplicacio.VisorsPagines.OnPosicionamentScrollbar, AddressOf Me.VisorsPagines_OnPosicionamentScrollbar
    AddHandler Me._aplicacio.VisorsPagines.OnItemSelect, AddressOf Me.VisorsPagines_OnItemSelect
  End Sub

  Private Sub EliminarHandlers()
    RemoveHandler Me._aplicacio.Propietats.OnChange, AddressOf Me.Propietats_OnChange
    RemoveHandler Me._aplicacio.Formularis.OnItemCollectionRemove, AddressOf Me.Formularis_OnItemCollectionRemove
    RemoveHandler Me._aplicacio.Formularis.OnItemShow, AddressOf Me.Formularis_OnItemShow
    RemoveHandler Me._aplicacio.VisorsPagines.OnItemCollectionAdd, AddressOf Me.VisorsPagines_OnItemCollectionAdd
    RemoveHandler Me._aplicacio.VisorsPagines.OnItemCollectionRemove, AddressOf Me.VisorsPagines_OnItemCollectionRemove
    RemoveHandler Me._aplicacio.VisorsPagines.OnItemShow, AddressOf Me.VisorsPagines_OnItemShow
    RemoveHandler Me._aplicacio.VisorsPagines.OnZoom, AddressOf Me.VisorsPagines_OnZoom
    RemoveHandler Me._aplicacio.VisorsPagines.OnPosicionamentScrollbar, AddressOf Me.VisorsPagines_OnPosicionamentScrollbar
    RemoveHandler Me._aplicacio.VisorsPagines.OnItemSelect, AddressOf Me.VisorsPagines_OnItemSelect
  End Sub


''' <summary>
''' A page removed from the forms collection closes the viewer that displays it; other item types
''' are ignored.
''' </summary>
Private Sub Formularis_OnItemCollectionRemove(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
    If TypeOf e.Item Is Pagina Then Me.TancaPagina(DirectCast(e.Item, Pagina))
  End Sub

  Private Sub Formularis_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf item Is Pagina Then Me.MostraPagina(DirectCast(item, Pagina))
  End Sub

  ''' <summary>
  ''' Reuses the active viewer when there is one. Its surface state is saved before the viewer is
  ''' pointed at the new page, and the same surface then draws that page in the same panel. When the
  ''' active viewer already shows the page, nothing happens. With no active viewer a new one is
  ''' created.
  ''' </summary>
  Private Sub MostraPagina(ByVal pagina As Pagina)
    Dim visPagina As VisorPagina = Me._aplicacio.ActiveVisorPagina
    If visPagina IsNot Nothing Then
      If visPagina.Pagina IsNot pagina Then
        Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visPagina)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, visPagina)
        Call supPag.GuardaEstat()
        Call Me.CanviaPaginaVisorPagina(visPagina, pagina)
        Call supPag.VisualitzaPagina(pagina)
      End If
    Else
      Call Me.CreaNouVisorPagina(pagina)
    End If

  End Sub
  ''' <summary>
  ''' The viewer is named after the page number, e.g. page 7 gives the name "7".
  ''' </summary>
  Private Sub CanviaPaginaVisorPagina(ByVal visPagina As VisorPagina, ByVal Pagina As Pagina)

    Dim sNom As String = Pagina.NumPagina.ToString
    visPagina.Nom = sNom
    visPagina.Pagina = Pagina
  End Sub

  ''' <summary>
  ''' Only adds the viewer to the collection; the Add call raises VisorsPagines_OnItemCollectionAdd,
  ''' which builds the surface. New viewers start fitted to width.
  ''' </summary>
  Private Sub CreaNouVisorPagina(ByVal pagina As Pagina)

    Dim sNom As String = pagina.NumPagina.ToString

    Dim visorPagina As VisorPagina = Me._aplicacio.VisorsPagines.NewElement(sNom, pagina, eTipusZoomAjustament.AjustarAmplada, Nothing)
    Me._aplicacio.VisorsPagines.Add(visorPagina)

  End Sub

  ''' <summary>
  ''' The collection count after the add decides the layout. A count of 1 means the first viewer,
  ''' placed in Panel1 without splitting; any higher count creates a second surface and splits the
  ''' container.
  ''' </summary>
  Private Sub VisorsPagines_OnItemCollectionAdd(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

    If TypeOf collection Is VisorPaginaCollection AndAlso TypeOf e.Item Is VisorPagina Then

      If collection.Count = 1 Then
        Me.CreaPrimerVisorPagina(DirectCast(e.Item, VisorPagina))
      Else
        Me.CreaNouVisorPagina(DirectCast(e.Item, VisorPagina))
      End If

    End If

  End Sub

  ''' <summary>
  ''' Order matters here. The panel is torn down first. Then the first remaining viewer is selected
  ''' if it is not already active; otherwise its rectangle is cleared, because a single viewer draws
  ''' none. The removed viewer is disposed last, once no panel refers to it.
  ''' </summary>
  Private Sub VisorsPagines_OnItemCollectionRemove(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)
    If TypeOf e.Item Is VisorPagina Then
      Me.TancaVisorPagina(DirectCast(e.Item, VisorPagina))
      If Me._aplicacio.VisorsPagines.Count > 0 Then
        If Not Me._aplicacio.ActiveVisorPagina Is Me._aplicacio.VisorsPagines(0) Then
          Me._aplicacio.VisorsPagines(0).Selected = True
        Else
          Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(Me._aplicacio.ActiveVisorPagina)
          If panell IsNot Nothing Then
            Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, Me._aplicacio.ActiveVisorPagina)
            supPag.PintarRectangle = False
            supPag.Invalidate()
          End If
        End If
      End If
      DirectCast(e.Item, VisorPagina).Dispose()
    End If
  End Sub

  ''' <summary>
  ''' Selection changes arrive here in both directions: selecting shows the viewer, while
  ''' deselecting clears its flags and saves its surface state.
  ''' </summary>
  Private Sub VisorsPagines_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf item Is VisorPagina Then
      Dim visPagina As VisorPagina = DirectCast(item, VisorPagina)
      If visPagina.Selected Then
        Me.MostraVisorPagina(DirectCast(visPagina, VisorPagina))
      Else
        Me.DesSeleccionaPagina(DirectCast(visPagina, VisorPagina))
      End If
    End If
  End Sub

  Private Sub VisorsPagines_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf item Is VisorPagina Then
      Me.MostraVisorPagina(DirectCast(item, VisorPagina))
    End If
  End Sub

  ''' <summary>
  ''' ZoomNormal applies the numeric factor from the event; any other type is an adjustment mode the
  ''' surface computes itself. The factor the surface ends up with is copied back so the viewer
  ''' reflects it.
  ''' </summary>
  Private Sub VisorsPagines_OnZoom(ByVal item As ItemBase, ByVal e As ZoomEventArgs)

    If TypeOf item Is VisorPagina Then
      Dim visPagina As VisorPagina = DirectCast(item, VisorPagina)
      Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visPagina)
      Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, visPagina)

      If supPag IsNot Nothing Then

        If e.tipusZoom = eTipusZoomAjustament.ZoomNormal Then

          supPag.FerZoom(e.factorZoom)
        Else

          supPag.FerZoom(e.tipusZoom)
        End If

        visPagina.FactorZoom = supPag.FactorZoom
      End If

    End If

  End Sub

  ''' <summary>
  ''' Scroll positioning is passed on only when a surface bound to this viewer is found.
  ''' </summary>
  Private Sub VisorsPagines_OnPosicionamentScrollbar(ByVal item As ItemBase, ByVal e As PosicioScrollbarEventArgs)

    If TypeOf item Is VisorPagina Then
      Dim visPagina As VisorPagina = DirectCast(item, VisorPagina)
      Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visPagina)
      Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, visPagina)

      If supPag IsNot Nothing Then

        supPag.FerPosicioScrollbar(e.tipusPosicionament)

      End If

    End If

  End Sub


  ''' <summary>
  ''' Sets Selected only when it is not already set. When a panel is found, the viewer's zoom is
  ''' reapplied and the surface redrawn. A viewer with no surface in either panel gets a new one.
  ''' </summary>
  Private Sub MostraVisorPagina(ByVal visorPagina As VisorPagina)
    If Not visorPagina.Selected Then visorPagina.Selected = True
    Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visorPagina)
    If panell IsNot Nothing Then
      visorPagina.FerZoom()
      Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, visorPagina)
      ' The rectangle is drawn only while more than one viewer exists: two viewers give True, one
      ' gives False.
      supPag.PintarRectangle = (Me._aplicacio.VisorsPagines.Count > 1)
      supPag.VisualitzaPaginaActual()
      supPag.Invalidate()
    Else
      Call Me.CreaNouVisorPagina(visorPagina)
    End If
  End Sub

  ''' <summary>
  ''' Places the new surface in whichever panel is collapsed, checking Panel1 first. It then opens
  ''' that panel and splits the container in half before showing the viewer.
  ''' </summary>
  Private Sub CreaNouVisorPagina(ByVal visorPagina As VisorPagina)

    Dim supPag As New SuperficiePagina
    supPag.Inicialitza(Me._aplicacio)
    supPag.Dock = DockStyle.Fill
    supPag.Visible = True
    supPag.VisorPagina = visorPagina
    supPag.VisualitzaPagina(visorPagina.Pagina)

    If Me.splitContenidor.Panel1Collapsed Then
      Me.splitContenidor.Panel1.Controls.Add(supPag)
      Me.splitContenidor.Panel1Collapsed = False
    ElseIf Me.splitContenidor.Panel2Collapsed Then
      Me.splitContenidor.Panel2.Controls.Add(supPag)
      Me.splitContenidor.Panel2Collapsed = False
    End If

    Me.DividirVisor()
    Me.MostraVisorPagina(visorPagina)
  End Sub

  ''' <summary>
  ''' SplitterMoved is detached while the orientation and distance are set, so the programmatic move
  ''' cannot trigger the narrow-panel close logic, and it is reattached afterwards.
  ''' </summary>
  Private Sub DividirVisor()
    RemoveHandler Me.splitContenidor.SplitterMoved, AddressOf Me.splitContenidor_SplitterMoved
    Select Case Me._aplicacio.Propietats.OrientacioSplit
      Case Aplicacion.eOrientacioSplit.Horitzontal
        Me.splitContenidor.Orientation = Orientation.Horizontal
        ' CInt rounds half to even: a height of 601 gives 300.5 and a distance of 300.
        Me.splitContenidor.SplitterDistance = CInt(Me.splitContenidor.Height / 2)

      Case Aplicacion.eOrientacioSplit.Vertical
        Me.splitContenidor.Orientation = Orientation.Vertical
        Me.splitContenidor.SplitterDistance = CInt(Me.splitContenidor.Width / 2)
    End Select
    AddHandler Me.splitContenidor.SplitterMoved, AddressOf Me.splitContenidor_SplitterMoved
  End Sub
  ''' <summary>
  ''' Unlike CreaNouVisorPagina, this neither checks the collapsed state nor splits. It relies on
  ''' Panel1 being open and Panel2 collapsed, as left by the constructor or by the last
  ''' TancaControl.
  ''' </summary>
  Private Sub CreaPrimerVisorPagina(ByVal visorPagina As VisorPagina)
    Dim supPag As New SuperficiePagina
    supPag.Inicialitza(Me._aplicacio)
    supPag.Dock = DockStyle.Fill
    supPag.Visible = True
    supPag.VisorPagina = visorPagina
    supPag.VisualitzaPagina(visorPagina.Pagina)
    Me.splitContenidor.Panel1.Controls.Add(supPag)
    Call Me.MostraVisorPagina(visorPagina)
  End Sub

  ''' <summary>
  ''' Hides the viewer and empties its panel; a viewer without a surface in either panel is left
  ''' untouched.
  ''' </summary>
  Private Sub TancaVisorPagina(ByVal visorPagina As VisorPagina)
    Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visorPagina)
    If panell IsNot Nothing Then
      visorPagina.Visible = False
      Me.TancaControl(panell)
    End If
  End Sub

  ''' <summary>
  ''' Disposes the panel's surfaces. When Panel1 was the one closed, Panel2's surfaces are moved
  ''' into it, so the remaining viewer always lives in Panel1, matching the final state of Panel1
  ''' open and Panel2 collapsed.
  ''' </summary>
  Private Sub TancaControl(ByVal panel As SplitterPanel)

    For Each ctrl As Control In panel.Controls
      panel.Controls.Remove(ctrl)
      ctrl.Dispose()
    Next

    If panel Is Me.splitContenidor.Panel1 Then
      For Each ctrl As Control In Me.splitContenidor.Panel2.Controls
        panel.Controls.Add(ctrl)
      Next
    End If

    Me.splitContenidor.Panel1Collapsed = False
    Me.splitContenidor.Panel2Collapsed = True
  End Sub

  ''' <summary>
  ''' Scans the panel for the surface bound to this viewer and returns Nothing when none matches;
  ''' the panel itself must not be Nothing.
  ''' </summary>
  Private Function TrobaSupPaginaPerControl(ByVal panell As SplitterPanel, ByVal visorPagina As VisorPagina) As SuperficiePagina
    For Each c As Control In panell.Controls
      If TypeOf c Is SuperficiePagina Then
        Dim supPag As SuperficiePagina = CType(c, SuperficiePagina)

        If supPag.VisorPagina Is visorPagina Then
          Return supPag
        End If
      End If
    Next

    Return Nothing
  End Function

  ''' <summary>
  ''' Compares only the first surface in each panel, checking Panel1 before Panel2, and returns
  ''' Nothing when the viewer is shown in neither.
  ''' </summary>
  Private Function TrobaControlPerVisorPagina(ByVal visorPagina As VisorPagina) As SplitterPanel
    If TrobaVisorPaginaPerControl(Me.splitContenidor.Panel1) Is visorPagina Then
      Return Me.splitContenidor.Panel1
    ElseIf TrobaVisorPaginaPerControl(Me.splitContenidor.Panel2) Is visorPagina Then
      Return Me.splitContenidor.Panel2
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Returns the viewer of the first SuperficiePagina in the panel, or Nothing for a panel without
  ''' one.
  ''' </summary>
  Private Function TrobaVisorPaginaPerControl(ByVal panell As SplitterPanel) As VisorPagina
    For Each c As Control In panell.Controls
      If TypeOf c Is SuperficiePagina Then
        Return CType(c, SuperficiePagina).VisorPagina
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Removing the viewer raises VisorsPagines_OnItemCollectionRemove, which tears down the surface
  ''' and disposes the viewer.
  ''' </summary>
  Private Sub TancaPagina(ByVal pagina As Pagina)
    Dim visorPagina As VisorPagina = Me._aplicacio.VisorsPagines.DonaVisorPaginaPerPagina(pagina)
    Me._aplicacio.VisorsPagines.Remove(visorPagina)
  End Sub

  ''' <summary>
  ''' An open panel selects and shows its page if it is not yet selected, while a collapsed panel
  ''' deselects it. A panel without a surface, or one that is neither of the two, changes nothing.
  ''' </summary>
  Private Sub SeleccionaPagina(ByVal panell As SplitterPanel)
    If Me.splitContenidor.Panel1 Is panell Then
      If Not Me.splitContenidor.Panel1Collapsed Then
        Dim visPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(panell)
        If visPagina IsNot Nothing Then
          If Not visPagina.Pagina.Selected Then
            visPagina.Pagina.Selected = True
            visPagina.Pagina.Show()
          End If
        End If
      Else
        Dim visPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(panell)
        If visPagina IsNot Nothing Then
          If visPagina.Pagina.Selected Then
            visPagina.Pagina.Selected = False
          End If
        End If
      End If
    ElseIf Me.splitContenidor.Panel2 Is panell Then
      If Not Me.splitContenidor.Panel2Collapsed Then
        Dim visPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(panell)
        If visPagina IsNot Nothing Then
          If Not visPagina.Pagina.Selected Then
            visPagina.Pagina.Selected = True
            visPagina.Pagina.Show()
          End If
        End If
      Else
        Dim visPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(panell)
        If visPagina IsNot Nothing Then
          If visPagina.Pagina.Selected Then
            visPagina.Pagina.Selected = False
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Clears both the viewer and the page selection, then hides the rectangle and saves the surface
  ''' state before repainting. Nothing happens for a null viewer.
  ''' </summary>
  Private Sub DesSeleccionaPagina(ByVal vispagina As VisorPagina)
    If vispagina IsNot Nothing Then
      vispagina.Selected = False
      vispagina.Pagina.Selected = False
      Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(vispagina)
      If panell IsNot Nothing Then
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, vispagina)
        If supPag IsNot Nothing Then
          supPag.PintarRectangle = False
          supPag.GuardaEstat()
          supPag.Invalidate()
        End If
      End If
    End If
  End Sub


  ''' <summary>
  ''' Closes the first unselected viewer after saving its surface state. The loop stops right after
  ''' Remove because the removal changes the collection being enumerated, and only one viewer is
  ''' closed per double-click.
  ''' </summary>
  Private Sub splitContenidor_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles splitContenidor.MouseDoubleClick

    For Each visorPagina As VisorPagina In Me._aplicacio.VisorsPagines
      If Not visorPagina.Selected Then
        Dim panell As SplitterPanel = Me.TrobaControlPerVisorPagina(visorPagina)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(panell, visorPagina)
        supPag.GuardaEstat()
        Me._aplicacio.VisorsPagines.Remove(visorPagina)
        Exit Sub
      End If
    Next

  End Sub


  ''' <summary>
  ''' A panel dragged below 15 pixels in the split direction closes its viewer. E.g. in horizontal
  ''' orientation a Panel1 height of 10 removes Panel1's viewer, after which TancaControl moves
  ''' Panel2's surface into Panel1 and collapses Panel2. Panel1 is checked first, so at most one
  ''' viewer closes per move.
  ''' </summary>
  Private Sub splitContenidor_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitContenidor.SplitterMoved
    If Me.splitContenidor.Orientation = Orientation.Horizontal Then
      If Me.splitContenidor.Panel1.Height < 15 Then
        Dim visorPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(Me.splitContenidor.Panel1)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(Me.splitContenidor.Panel1, visorPagina)
        supPag.GuardaEstat()
        Me._aplicacio.VisorsPagines.Remove(visorPagina)
      ElseIf Me.splitContenidor.Panel2.Height < 15 Then
        Dim visorPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(Me.splitContenidor.Panel2)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(Me.splitContenidor.Panel2, visorPagina)
        supPag.GuardaEstat()
        Me._aplicacio.VisorsPagines.Remove(visorPagina)
      End If
    Else
      If Me.splitContenidor.Panel1.Width < 15 Then
        Dim visorPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(Me.splitContenidor.Panel1)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(Me.splitContenidor.Panel1, visorPagina)
        supPag.GuardaEstat()
        Me._aplicacio.VisorsPagines.Remove(visorPagina)
      ElseIf Me.splitContenidor.Panel2.Width < 15 Then
        Dim visorPagina As VisorPagina = Me.TrobaVisorPaginaPerControl(Me.splitContenidor.Panel2)
        Dim supPag As SuperficiePagina = Me.TrobaSupPaginaPerControl(Me.splitContenidor.Panel2, visorPagina)
        supPag.GuardaEstat()
        Me._aplicacio.VisorsPagines.Remove(visorPagina)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Only a properties item triggers a re-split, so a changed split orientation is applied to the
  ''' open panels.
  ''' </summary>
  Private Sub Propietats_OnChange(ByVal item As ItemBase, ByVal e As EventArgs)
    If TypeOf item Is Negocio.Propietats Then
      Me.CanviarOrientacio()
    End If
  End Sub

  ''' <summary>
  ''' Handlers are attached on Load rather than in the constructor, because ParentForm is known only
  ''' once the control is placed. Without a parent form, only the application's quit event ends the
  ''' subscriptions.
  ''' </summary>
  Private Sub SuperficieFormulariSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Me.AfegirHandlers()

    AddHandler Me._aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
    If Me.ParentForm IsNot Nothing Then
      AddHandler Me.ParentForm.FormClosed, AddressOf Me.ParentForm_FormClosed
    End If
  End Sub

  ''' <summary>
  ''' A single open panel has nothing to re-split; the new orientation takes effect the next time
  ''' DividirVisor runs.
  ''' </summary>
  Private Sub CanviarOrientacio()
    If Not Me.splitContenidor.Panel1Collapsed AndAlso Not Me.splitContenidor.Panel2Collapsed Then
      Me.DividirVisor()
    End If
  End Sub

  Private Sub ParentForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    Me.SortirAplicacio()
  End Sub

  Private Sub Aplicacion_OnQuit(ByVal sender As Object, ByVal e As EventArgs)
    Me.SortirAplicacio()
  End Sub

  ''' <summary>
  ''' Reached from both the quit event and the form-close event; it detaches those two subscriptions
  ''' together with the collection handlers.
  ''' </summary>
  Private Sub SortirAplicacio()
    RemoveHandler Me._aplicacio.OnQuit, AddressOf Me.Aplicacion_OnQuit
    If Me.ParentForm IsNot Nothing Then
      RemoveHandler Me.ParentForm.FormClosed, AddressOf Me.ParentForm_FormClosed
    End If
    Me.EliminarHandlers()
  End Sub

End Class
