' Wraps a form object from the rendering library (MiroRen.Formul) as a viewer model. Formulari
' builds a page collection and a heading tree from that form and relays their add, change and
' remove events upward through NotifyChange. It also registers a callback so that a change made
' inside the form refreshes the matching field. Page and field navigation ask the wrapped form
' which page or field index comes next and then select that item in the collections. The other
' classes are typed selectable collections, a tree node that reads and writes its underlying node
' directly, and event arguments for export settings and new forms.
Imports Galvelor.AlviLia.MiroRen
Imports Galvelor.alviLia.Visor.Base

Public Class Formulari
	Inherits ItemBase

	''' <summary>
	''' Set from NomForm in the constructor; the Nombre setter also raises a change notification.
	''' </summary>
	Private _nom As String
	Private _pagines As PaginaCollection
	Private _arbreEpigrafs As ArbreEpigrafs

#Region "Declaració de variàbles pel control de comunicació amb l'ensamblat de formularis"
	''' <summary>
	''' The wrapped form. Navigation, field lookup and visible-page recalculation are all delegated
	''' to it.
	''' </summary>
	Private _form As MiroRen.Formul
	''' <summary>
	''' Kept in a field so that Dispose can pass the same delegate instance to RemoveFireFormul that
	''' the constructor passed to AddFireFormul.
	''' </summary>
	Private _fireChangeFormul As Formul.FireChangeFormul
#End Region

	Public Event OnShowAjuda As EventHandler(Of ItemEventArgs)
	''' <summary>
	''' An empty value means no name was set, and the getter then builds one.
	''' </summary>
	Private _nombreDocumentoImpresion As String = String.Empty

#Region "Properties"

	Public ReadOnly Property Form() As MiroRen.Formul
		Get
			Return _form
		End Get
	End Property

	Public Property Nombre As String
		Get
			Return _nom
		End Get
		Set(ByVal value As String)
			_nom = value
			NotifyChange("Cambio Nombre")
		End Set
	End Property

	Public ReadOnly Property ActivePagina() As Pagina
		Get
			' The page that navigation and field movement start from; the constructor selects the
			' first page so this is set whenever pages exist.
			Return _pagines.Selected
		End Get
	End Property

	Public ReadOnly Property Pagines() As PaginaCollection
		Get
			Return _pagines
		End Get
	End Property

	'Arbre d'epígrafs
	Public ReadOnly Property ArbreEpigrafs() As ArbreEpigrafs
		Get
			Return _arbreEpigrafs
		End Get
	End Property

	'Indica quin és el node de navegació actiu
	Public ReadOnly Property ActiveNodeArbreNavegacio() As NodeArbreNavegacio
		Get
			' The same selection that MostraAjudaNodeArbreNavegacio and _Pagines_OnItemShow read
			' and set.
			Return _arbreEpigrafs.Items.Selected
		End Get
	End Property

	Public ReadOnly Property NodesArbreNavegacio() As NodeArbreNavegacioCollection
		Get
			Return _arbreEpigrafs.Items
		End Get
	End Property

	Public Property NombreDocumentoImpresion() As String
		Get
			' Without an explicit name, the getter joins the form name and the current long time
			' string, so each read can differ; for example "Alta" read at 10:15:30 gives something
			' like "Alta_10:15:30", depending on culture. Setting String.Empty brings the
			' generated name back.
			If _nombreDocumentoImpresion = String.Empty Then
				Return Nombre & "_" & DateTime.Now.ToLongTimeString
			Else
				Return _nombreDocumentoImpresion
			End If
		End Get
		Set(ByVal value As String)
			_nombreDocumentoImpresion = value
		End Set
	End Property

#End Region

#Region "Metodes - Generals"

	Public Sub New(f As Object, parent As Object)
		MyBase.New(parent)

		' Only an object whose exact runtime type is MiroRen.Formul is wired up, so a subclass
		' does not match. Otherwise every field stays Nothing. A Nothing argument throws here,
		' on GetType.
		If f.GetType Is GetType(MiroRen.Formul) Then
			_form = CType(f, MiroRen.Formul)
			_nom = _form.NomForm

			' The heading tree is built from the form's own navigation tree and receives the same
			' parent passed to this constructor.
			_arbreEpigrafs = New ArbreEpigrafs(_form.ArbreNavegacioPagines, parent)

			AddHandler _arbreEpigrafs.OnCollectionAdd, AddressOf _arbreEpigrafs_OnCollectionAdd
			AddHandler _arbreEpigrafs.OnChange, AddressOf _arbreEpigrafs_OnChange
			AddHandler _arbreEpigrafs.OnCollectionRemove, AddressOf _arbreEpigrafs_OnCollectionRemove

			' Pages receive this Formulari as parent, and their events are then listened to and
			' relayed.
			_pagines = New PaginaCollection(Me)

			' ListenCollection is matched by UnsubscribeCollection in Dispose.
			ListenCollection(_pagines)

			_fireChangeFormul = New MiroRen.Formul.FireChangeFormul(AddressOf OnFireChangeFormul)
			' From here on, the form calls OnFireChangeFormul with a visual code and page index
			' whenever it changes one of its visuals.
			_form.AddFireFormul(_fireChangeFormul)

			AddHandler _pagines.OnItemCollectionAdd, AddressOf _Paginas_OnItemCollectionAdd
			AddHandler _pagines.OnItemChange, AddressOf _Paginas_OnItemChange
			AddHandler _pagines.OnItemCollectionRemove, AddressOf _Paginas_OnItemCollectionRemove
			AddHandler _pagines.OnItemShow, AddressOf _Pagines_OnItemShow

			' Selecting page 0 gives ActivePagina a value before any navigation call.
			If _pagines.Count > 0 Then _pagines(0).Selected = True

		End If

	End Sub

	''' <summary>
	''' Teardown order: detach and dispose the tree, dispose every page, stop listening to the page
	''' collection, unregister the form callback, then dispose the base.
	''' </summary>
	Public Overrides Sub Dispose()
		Dim enumP As IEnumerator(Of ItemBase)

		If Not (_arbreEpigrafs Is Nothing) Then
			RemoveHandler _arbreEpigrafs.OnCollectionAdd, AddressOf _arbreEpigrafs_OnCollectionAdd
			RemoveHandler _arbreEpigrafs.OnChange, AddressOf _arbreEpigrafs_OnChange
			RemoveHandler _arbreEpigrafs.OnCollectionRemove, AddressOf _arbreEpigrafs_OnCollectionRemove
			_arbreEpigrafs.Dispose()
		End If
		If Not (_pagines Is Nothing) Then

			enumP = _pagines.GetEnumerator

			While enumP.MoveNext
				' The enumerator yields ItemBase, so each element is cast to Pagina to reach its
				' Dispose.
				CType(enumP.Current, Pagina).Dispose()
			End While

			UnsubscribeCollection(_pagines)
			RemoveHandler _pagines.OnItemCollectionAdd, AddressOf _Paginas_OnItemCollectionAdd
			RemoveHandler _pagines.OnItemChange, AddressOf _Paginas_OnItemChange
			RemoveHandler _pagines.OnItemCollectionRemove, AddressOf _Paginas_OnItemCollectionRemove
			RemoveHandler _pagines.OnItemShow, AddressOf _Pagines_OnItemShow
		End If
		' Unregistering stops the form from calling back into this disposed object.
		_form.RemoveFireFormul(_fireChangeFormul)
		MyBase.Dispose()
	End Sub

	Public Overrides Sub Show()
		MyBase.Show()
	End Sub

	''' <summary>
	''' Asks the form for the next visible page after the current index and selects it only if it
	''' lies ahead. Example: on page 2 of 5, AvPagVisualitzable(2) returning 4 selects page 4 and
	''' returns True. On the last page the form is not asked.
	''' </summary>
	Public Function SeguentPagina() As Boolean
		Dim pag As Integer, pagAct As Integer

		pagAct = Pagines.IndexOf(ActivePagina)

		If pagAct < Pagines.Count - 1 Then
			pag = _form.AvPagVisualitzable(pagAct)

			' A result that is not ahead of the current page, such as -1, leaves the selection
			' unchanged.
			If pag > pagAct Then
				Pagines(pag).Selected = True
				Return True
			Else
				Return False
			End If
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Mirror of SeguentPagina: the form returns the previous visible page, and only an index below
	''' the current one that is not -1 is selected.
	''' </summary>
	Public Function AnteriorPagina() As Boolean
		Dim pag As Integer, pagAct As Integer

		pagAct = Pagines.IndexOf(ActivePagina)

		If pagAct > 0 Then
			pag = _form.RePagVisualitzable(pagAct)

			If pag < pagAct AndAlso pag <> -1 Then
				Pagines(pag).Selected = True
				Return True
			Else
				Return False
			End If
		Else
			Return False
		End If
	End Function

	Public Function PrimeraPagina() As Boolean
		Dim pag As Integer

		' Passing -1 makes the search start before page 0, so page 0 itself can be returned.
		pag = _form.AvPagVisualitzable(-1)

		If pag <> -1 Then
			Pagines(pag).Selected = True
			Return True
		Else
			Return False
		End If
	End Function

	Public Function UltimaPagina() As Boolean
		Dim pag As Integer

		' Starting from NumFulls, one past the last index, lets the last page itself be found.
		pag = _form.RePagVisualitzable(_form.NumFulls)

		If pag <> -1 Then
			Pagines(pag).Selected = True
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Searches forward (step 1) from field 0 of the active page for the first activatable field
	''' and selects it when the index is in range.
	''' </summary>
	Public Sub ActivarPrimerCamp()
		Dim pagAct As Integer
		Dim campAct As Integer
		Dim indexCamp As Integer
		Dim pagina As Pagina

		pagina = ActivePagina
		pagAct = Pagines.IndexOf(pagina)
		campAct = pagina.Camps.IndexOf(pagina.ActiveCamp)
		indexCamp = Form.LocalitzaActivable(pagAct, 0, 1)

		If indexCamp > -1 AndAlso indexCamp < pagina.Camps.Count Then pagina.Camps(indexCamp).Selected = True
	End Sub

	''' <summary>
	''' Computes the target field into indexNouCamp without selecting it; the caller acts on the
	''' returned result. Example: Seguent past the last activatable field of page 1 of 3 yields -1
	''' and returns PaginaSeguent; on page 3 it returns UltimaPagina.
	''' </summary>
	Public Function MoureCamp(ByVal tipusMoviment As eTipusMovimentCamps, ByRef indexNouCamp As Integer) As eResultatMovimentCamps
		Dim pagAct As Integer
		Dim campAct As Integer
		Dim pagina As Pagina

		pagina = ActivePagina
		pagAct = Pagines.IndexOf(pagina)
		campAct = pagina.Camps.IndexOf(pagina.ActiveCamp)

		Select Case tipusMoviment
			Case eTipusMovimentCamps.Seguent
				indexNouCamp = Form.LocalitzaActivable(pagAct, campAct + 1, 1)
			Case eTipusMovimentCamps.Anterior
				' On the first field there is nothing before it, so -1 is set without a search and
				' the caller is told to go back a page.
				If campAct = 0 Then
					indexNouCamp = -1
				Else
					indexNouCamp = Form.LocalitzaActivable(pagAct, campAct - 1, -1)
				End If
			Case eTipusMovimentCamps.ProximitatAmunt
				indexNouCamp = LocalitzaCampPerProximitat(pagAct, campAct, Full.EDireccio.e_ED_Amunt)
			Case eTipusMovimentCamps.ProximitatAvall
				indexNouCamp = LocalitzaCampPerProximitat(pagAct, campAct, Full.EDireccio.e_ED_Avall)
			Case eTipusMovimentCamps.ProximitatDreta
				indexNouCamp = LocalitzaCampPerProximitat(pagAct, campAct, Full.EDireccio.e_ED_Dreta)
			Case eTipusMovimentCamps.ProximitatEsquerra
				indexNouCamp = LocalitzaCampPerProximitat(pagAct, campAct, Full.EDireccio.e_ED_Esquerra)
		End Select

		If indexNouCamp > -1 AndAlso indexNouCamp < pagina.Camps.Count Then
			Return eResultatMovimentCamps.CampCanviat
		Else

			' For sequential moves, -1 means the edge of the page was reached; proximity moves
			' report NoAccio instead.
			If indexNouCamp = -1 Then
				If tipusMoviment = eTipusMovimentCamps.Seguent Then
					If pagAct < Pagines.Count - 1 Then
						Return eResultatMovimentCamps.PaginaSeguent
					Else
						Return eResultatMovimentCamps.UltimaPagina
					End If
				ElseIf tipusMoviment = eTipusMovimentCamps.Anterior Then
					If pagAct > 0 Then
						Return eResultatMovimentCamps.PaginaAnterior
					Else
						Return eResultatMovimentCamps.PrimeraPagina
					End If
				Else
					Return eResultatMovimentCamps.NoAccio
				End If
			Else

				' Any other out-of-range index yields NoAccio.
				Return eResultatMovimentCamps.NoAccio
			End If
		End If
	End Function

	''' <summary>
	''' Finds the next activatable field after campActual on that field's own page, which need not
	''' be the active one; returns Nothing when there is none.
	''' </summary>
	Public Function DonaSeguentCampActivable(campActual As Camp) As Camp
		Dim pagAct As Integer
		Dim campAct As Integer
		Dim indexCamp As Integer
		Dim pagina As Pagina

		' NumPagina counts from 1 while Pagines is indexed from 0, so NumPagina 3 maps to
		' Pagines(2).
		pagAct = campActual.NumPagina - 1
		pagina = Pagines(pagAct)
		campAct = pagina.Camps.IndexOf(campActual)

		indexCamp = Form.LocalitzaActivable(pagAct, campAct + 1, 1)

		If indexCamp > -1 AndAlso indexCamp < pagina.Camps.Count Then
			Return pagina.Camps(indexCamp)
		Else
			Return Nothing
		End If

	End Function

	''' <summary>
	''' Raises OnShowAjuda with the selected heading node, and does nothing when no node is
	''' selected.
	''' </summary>
	Public Sub MostraAjudaNodeArbreNavegacio(ByVal source As Object)
		If Not NodesArbreNavegacio.Selected Is Nothing Then
			RaiseEvent OnShowAjuda(source, New ItemEventArgs(NodesArbreNavegacio.Selected))
		End If
	End Sub

	''' <summary>
	''' Looks on the page's sheet for the nearest visual in the given direction and returns its
	''' index, or -1 when none is found or the page index is outside 0..NumFulls-1.
	''' </summary>
	Private Function LocalitzaCampPerProximitat(indexPagina As Integer, indexCamp As Integer, direccio As Galvelor.AlviLia.MiroRen.Full.EDireccio) As Integer
		Dim indexNouCamp As Integer
		Dim inici As Integer
		Dim full As Galvelor.AlviLia.MiroRen.Full
		Dim trobat As Boolean

		inici = 20000

		If indexPagina >= 0 AndAlso indexPagina < _form.NumFulls Then

			full = _form.GetFull(indexPagina)

			' The loop ends when the search fails or when the found visual is activatable, so a
			' non-activatable neighbour is never returned.
			Do
				trobat = full.BuscarVisualPerProximitat(indexCamp, indexNouCamp, direccio, inici, True)

			Loop While trobat AndAlso Not full.GetVisual(indexNouCamp).Activable

			If trobat Then

				Return indexNouCamp
			Else

				Return -1
			End If
		Else
			Return -1
		End If
	End Function

#End Region

#Region "Metodes - Control de comunicació amb l'ensamblat de formularis"

	'Refresca el formulari quan el canvia l'ensamblat de formularis
	Private Sub OnFireChangeFormul(numVisual As Integer, numPag As Integer)
		Dim camp As Camp
		Dim pagina As Pagina


		' numPag is a 0-based page index; out-of-range pages and visual codes with no matching
		' field are ignored, and the field is only told to notify with an empty description.
		If numPag >= 0 AndAlso numPag < Pagines.Count Then

			pagina = Pagines.Item(numPag)
			camp = pagina.Camps.ItemPerCodiVisual(numVisual)

			If Not camp Is Nothing Then
				camp.NotifyChange(String.Empty)
			End If
		End If

	End Sub

#End Region

#Region "Metodes - Collection Handlers"
	''' <summary>
	''' Each relay handler forwards only events whose collection and item have the expected types,
	''' each with its own description string.
	''' </summary>
	Private Sub _Paginas_OnItemCollectionAdd(ByVal coleccio As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
		If TypeOf coleccio Is PaginaCollection AndAlso TypeOf e.Item Is Pagina Then
			NotifyChange("Paginas Add")
		End If
	End Sub

	Private Sub _Paginas_OnItemChange(ByVal item As Base.ItemBase, ByVal s As Base.StringArgs)
		If TypeOf item Is Pagina Then
			NotifyChange("Pagina Change")
		End If
	End Sub

	Private Sub _Paginas_OnItemCollectionRemove(ByVal coleccio As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
		If TypeOf coleccio Is PaginaCollection AndAlso TypeOf e.Item Is Pagina Then
			' A page removed from the collection is disposed here before the change is announced.
			e.Item.Dispose()
			NotifyChange("Paginas Remove")
		End If
	End Sub

	''' <summary>
	''' A shown field selects the heading node that covers it, clearing Clicked first so the
	''' selection is recognised as coming from a show and not a click. A shown page makes the form
	''' recalculate which pages are visible.
	''' </summary>
	Private Sub _Pagines_OnItemShow(item As ItemBase, e As EventArgs)
		Dim camp As Camp
		Dim nav As NodeArbreNavegacio
		Dim pagina As Pagina

		If TypeOf item Is Camp Then
			camp = CType(item, Camp)
			' A node matches when its page equals the field's NumPagina and the field's visual
			' order lies in the range IndexInicial to IndexFinal, with the end excluded.
			nav = NodesArbreNavegacio.TrobaNodeArbre(camp.NumPagina, camp.OrdeVisual)
			If nav IsNot Nothing Then
				nav.Clicked = False
				nav.Selected = True
			End If
		ElseIf TypeOf item Is Pagina Then
			pagina = CType(item, Pagina)
			_form.RecalculaVisualitzables(pagina.NumFull)
		End If

	End Sub

#Region "Metodes - Arbre d'Epigrafs - Collection Handlers"
	''' <summary>
	''' These tree handlers mirror the page handlers, relaying node add, change and remove as
	''' NotifyChange.
	''' </summary>
	Private Sub _arbreEpigrafs_OnCollectionAdd(ByVal coleccio As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
		If TypeOf coleccio Is NodeArbreNavegacioCollection AndAlso TypeOf e.Item Is NodeArbreNavegacio Then
			NotifyChange("NodeArbreNavegacio Add")
		End If
	End Sub

	Private Sub _arbreEpigrafs_OnChange(ByVal item As Base.ItemBase, ByVal s As Base.StringArgs)
		If TypeOf item Is NodeArbreNavegacio Then
			NotifyChange("NodeArbreNavegacio Change")
		End If
	End Sub

	Private Sub _arbreEpigrafs_OnCollectionRemove(ByVal coleccio As Base.CollectionBase, ByVal e As Base.ItemEventArgs)
		If TypeOf coleccio Is NodeArbreNavegacioCollection AndAlso TypeOf e.Item Is NodeArbreNavegacio Then
			NotifyChange("NodeArbreNavegacio Remove")
		End If
	End Sub
#End Region

#End Region

End Class

''' <summary>
''' Typed selectable collection of Formulari; removing an item also disposes it.
''' </summary>
Public Class FormulariCollection
	Inherits SelectableCollectionBase

	Public Sub New(parent As Object)
		MyBase.New(False, parent)
	End Sub

	Public Overloads Function Add(item As Formulari) As Integer
		Return MyBase.Add(item)
	End Function

	Public Overrides Sub Remove(item As ItemBase)
		' A non-Formulari item throws InvalidCastException here, before anything is removed.
		CType(item, Formulari).Dispose()
		MyBase.Remove(item)

	End Sub

#Region "Properties"

	Public ReadOnly Property Item(index As Integer) As Formulari
		Get
			Return CType(MyBase.Item(index), Formulari)
		End Get
	End Property

	Public Property Selected() As Formulari
		Get
			Return CType(MyBase.Selected, Formulari)
		End Get
		Set(ByVal value As Formulari)
			MyBase.Selected = value
		End Set
	End Property

#End Region

#Region "Methods"

	''' <summary>
	''' Only constructs the Formulari; the caller must still call Add.
	''' </summary>
	Public Function NewElement(miroRenul As MiroRen.Formul, parent As Object) As Formulari
		Return New Formulari(miroRenul, parent)
	End Function

#End Region

End Class

Public Class MemSaveEventArgs
	Inherits System.EventArgs

	''' <summary>
	''' Public fields read by the handler that performs the export.
	''' </summary>
	Public tipusExportacio As eTipusExportacio
	Public dpiExportacio As Integer
	Public tipImpExportacio As Integer
	Public exportarTotes As Boolean
	Public incloureMarcaAigua As Boolean

	''' <summary>
	''' The constructor chain fills in the defaults: 200 dpi, print type -1, only the visible
	''' pages, and no watermark.
	''' </summary>
	Public Sub New(tipus As eTipusExportacio)
		Me.New(tipus, 200)
	End Sub

	Public Sub New(tipus As eTipusExportacio, dpi As Integer)
		Me.New(tipus, dpi, -1)
	End Sub

	Public Sub New(tipus As eTipusExportacio, dpi As Integer, tipImp As Integer)
		Me.New(tipus, dpi, tipImp, False)
	End Sub

	Public Sub New(tipus As eTipusExportacio, dpi As Integer, tipImp As Integer, expTotes As Boolean)
		Me.New(tipus, dpi, tipImp, expTotes, False)
	End Sub

	Public Sub New(tipus As eTipusExportacio, dpi As Integer, tipImp As Integer, expTotes As Boolean, marcaAigua As Boolean)
		tipusExportacio = tipus
		dpiExportacio = dpi
		tipImpExportacio = tipImp
		exportarTotes = expTotes
		incloureMarcaAigua = marcaAigua
	End Sub

End Class

Public Class NewEventArgs
	Inherits System.EventArgs
	''' <summary>
	''' Nothing when the parameterless constructor is used.
	''' </summary>
	Public form As MiroRen.Formul

	Public Sub New()
		form = Nothing
	End Sub

	Public Sub New(f As MiroRen.Formul)
		form = f
	End Sub
End Class


Public Class NodeArbreNavegacio
	Inherits ItemBase

	''' <summary>
	''' Every property below reads or writes this node directly, with no change notification.
	''' </summary>
	Private _evneniaNode As MiroRen.NodArbreNavegacio

#Region "Media"
	Private _clicked As Boolean
	Private _fills As List(Of NodeArbreNavegacio)
#End Region

	Public Enum eTipusNode
		NoNode = 0
		Arrel = 1
		Branca = 2
		Fulla = 3
		' Other spellings used by the viewer's tree; ElementRecuperable is a kind this model never reports
		Camp = Fulla
		ElementNormal = Branca
		ElementRelacionat = Fulla
		ElementRecuperable = 4
	End Enum

#Region "Properties"

	'Descripció de l'element
	Public Property Text() As String
		Get
			Return _evneniaNode.etiqueta
		End Get
		Set(ByVal Value As String)
			_evneniaNode.etiqueta = Value
		End Set
	End Property

	Public Property Codi() As Integer
		Get
			Return _evneniaNode.codiNode
		End Get
		Set(ByVal Value As Integer)
			_evneniaNode.codiNode = Value
		End Set
	End Property

	Public Property CodiPare() As Integer
		Get
			Return _evneniaNode.codiNodepare
		End Get
		Set(ByVal Value As Integer)
			_evneniaNode.codiNodepare = Value
		End Set
	End Property

	Public ReadOnly Property Tipus() As eTipusNode
		Get
			' A page fragment with NumeroPagina -1 is a branch and one with a page is a leaf. Any
			' fragment kind not listed ends the getter without a return, which yields the enum
			' default, NoNode.
			Select Case NodArbreNavegacio.CodiNode2TipusNode(Codi)
				Case eTipusFragmentsNode.Arrel
					Return eTipusNode.Arrel
				Case eTipusFragmentsNode.Inexistent
					Return eTipusNode.NoNode
				Case eTipusFragmentsNode.fragmentPagina
					If NumeroPagina = -1 Then
						Return eTipusNode.Branca
					Else
						Return eTipusNode.Fulla
					End If
			End Select

		End Get
	End Property

	Public ReadOnly Property IndexInicial() As Integer
		Get
			Return _evneniaNode.indexInicial
		End Get
	End Property

	Public ReadOnly Property IndexFinal() As Integer
		Get
			Return _evneniaNode.indexFinal
		End Get
	End Property

	Public Property Ajuda() As String
		Get
			' Line feeds are widened to CR LF on read only; the setter stores the text unchanged.
			Return _evneniaNode.ajuda.Replace(ControlChars.Lf, ControlChars.CrLf)
		End Get
		Set(ByVal Value As String)
			_evneniaNode.ajuda = Value
		End Set
	End Property

	Public Property esExpandit() As Boolean
		Get
			Return _evneniaNode.estaObert
		End Get
		Set(ByVal Value As Boolean)
			_evneniaNode.estaObert = Value
		End Set
	End Property

	Public Property CodiVisual() As Integer
		Get
			Return _evneniaNode.nomVisual
		End Get
		Set(ByVal Value As Integer)
			_evneniaNode.nomVisual = Value
		End Set
	End Property

	Public Property NombreFills() As Integer
		Get
			Return _evneniaNode.numFills
		End Get
		Set(ByVal Value As Integer)
			_evneniaNode.numFills = Value
		End Set
	End Property

	Public Property NumeroPagina() As Integer
		Get
			Return _evneniaNode.numPag
		End Get
		Set(ByVal Value As Integer)
			_evneniaNode.numPag = Value
		End Set
	End Property

	Public Property Link() As String
		Get
			Return _evneniaNode.link
		End Get
		Set(ByVal Value As String)
			_evneniaNode.link = Value
		End Set
	End Property

	Public ReadOnly Property Node() As MiroRen.NodArbreNavegacio
		Get
			Return _evneniaNode
		End Get
	End Property

	''' <summary>
	''' Marks a node chosen by click; Show and the field-show handler in Formulari reset it to
	''' False.
	''' </summary>
	Public Property Clicked As Boolean
		Get
			Return _clicked
		End Get
		Set(value As Boolean)
			_clicked = value
		End Set
	End Property

	Public ReadOnly Property Fills As List(Of NodeArbreNavegacio)
		Get
			Return _fills
		End Get
	End Property

#End Region

#Region "Methods"

	Public Sub New(evneniaNode As MiroRen.NodArbreNavegacio, parent As Object)
		MyBase.New(parent)
		_evneniaNode = evneniaNode
		_clicked = False
		' Child list starts empty; nothing in these classes fills it.
		_fills = New List(Of NodeArbreNavegacio)
	End Sub

	Public Overloads Overrides Sub Show()
		MyBase.Show()
		_clicked = False
	End Sub

#End Region

End Class

Public Class NodeArbreNavegacioCollection
	Inherits SelectableCollectionBase

	Public Sub New(parent As Object)
		MyBase.New(False, parent)
	End Sub

#Region "Properties"

	Public Overloads Function Add(item As NodeArbreNavegacio) As Integer
		Return MyBase.Add(item)
	End Function

	Public Overloads Sub Remove(item As NodeArbreNavegacio)
		MyBase.Remove(item)
	End Sub

	''' <summary>
	''' Shadows the base indexer to return the node type; the setter stores into the base collection
	''' unchanged.
	''' </summary>
	Public Shadows Property Item(index As Integer) As NodeArbreNavegacio
		Get
			Return CType(MyBase.Item(index), NodeArbreNavegacio)
		End Get
		Set(value As NodeArbreNavegacio)
			MyBase.Item(index) = value
		End Set
	End Property

	''' <summary>
	''' Linear scan that returns the first node with the code, or Nothing.
	''' </summary>
	Public ReadOnly Property ItemCodi(codi As Integer) As NodeArbreNavegacio
		Get
			For Each n As NodeArbreNavegacio In Me
				If n.Codi = codi Then
					Return n
				End If
			Next

			Return Nothing

		End Get
	End Property

#End Region

#Region "Methods"

	Public Function NewElement(evneniaNode As MiroRen.NodArbreNavegacio, parent As Object) As NodeArbreNavegacio
		Return New NodeArbreNavegacio(evneniaNode, parent)
	End Function

	Public Shadows Property Selected As NodeArbreNavegacio
		Get
			Return CType(MyBase.Selected, NodeArbreNavegacio)
		End Get
		Set(value As NodeArbreNavegacio)
			MyBase.Selected = value
		End Set
	End Property

	''' <summary>
	''' Returns the first node on numPagina whose range holds codiVisual, start included and end
	''' excluded. Example: IndexInicial 10 and IndexFinal 15 match codes 10 to 14 but not 15.
	''' </summary>
	Public Function TrobaNodeArbre(numPagina As Integer, codiVisual As Integer) As NodeArbreNavegacio

		For Each n As NodeArbreNavegacio In Me
			If n.NumeroPagina = numPagina AndAlso n.IndexInicial <= codiVisual AndAlso n.IndexFinal > codiVisual Then
				Return n
			End If
		Next

		Return Nothing

	End Function

#End Region

End Class
