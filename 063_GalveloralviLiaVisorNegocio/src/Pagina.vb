' Adapts one MiroRen.Full to the viewer's item model, and PaginaCollection groups such pages in a
' selectable, Pagina-typed collection. The constructor sets the working resolution and the
' landscape flag once, from the Full's height value and frame. It then creates the field
' collection and hooks four of its events, which Dispose unhooks. Most other properties read
' straight from the Full on each call instead of caching a value.
Imports Galvelor.alviLia.Visor.Base
Imports System.IO
Imports System.Drawing


''' <summary>
''' Page of a form built over an MiroRen.Full. It exposes the page's images, fields and working
''' resolution, and relays events from its field collection as its own notifications.
''' </summary>
Public Class Pagina
    Inherits ItemBase

    Private _full As Galvelor.alviLia.MiroRen.Full

    Private _resolucio As Integer

    Private _camps As CampCollection

    Private _apaisada As Boolean

    Public ReadOnly Property NumPagina As Integer
        Get
            ' One-based page number: NumPag 0 gives 1, while NumFull returns NumPag unchanged.
            Return _full.NumPag + 1
        End Get
    End Property

    Public ReadOnly Property Camps As CampCollection
        Get
            Return _camps
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el Camp activo de la pagina (es decir el que ha Sido seleccionado por ultima vez
    ''' </summary>
    Public ReadOnly Property ActiveCamp() As Camp
        Get
            Return _camps.Selected
        End Get
    End Property

    Public ReadOnly Property StreamFons() As MemoryStream
        Get
            Return _full.GetFons
        End Get
    End Property

    Public ReadOnly Property StreamMarcaAigua() As MemoryStream
        Get
            Return _full.Formul.MarcaAigua
        End Get
    End Property

    'Imatge de la marca d'aigua (EMF) del formulari; Nothing si no en té
    Public ReadOnly Property ImatgeMarcaAigua() As Imaging.Metafile
        Get
            ' Returns Nothing when the form has no watermark stream. Otherwise it rewinds the
            ' stream to position 0, so the metafile is read from the start even after an earlier
            ' reader moved it.
            If StreamMarcaAigua Is Nothing Then Return Nothing
            StreamMarcaAigua.Position = 0
            Return New Imaging.Metafile(StreamMarcaAigua)
        End Get
    End Property

    Public ReadOnly Property TamanyFons() As Rectangle
        Get
            Return _full.GetMarc()
        End Get
    End Property

    'Indica la resolucio a la que s'ha de tratar la imatge per avaluar les coordenades dels rectangles definits a la "Forma".
    Public ReadOnly Property Resolucio() As Integer
        Get
            Return _resolucio
        End Get
    End Property

    'Nom de la pagina que es rasteritza
    Public ReadOnly Property NomPaginaRasteritzacio() As String
        Get
            Return _full.NomFull
        End Get
    End Property

    'Indica si la pagina es visualitzable
    Public ReadOnly Property Visualitzable() As Boolean
        Get
            Return _full.Visualitzable
        End Get
    End Property

    'Indica si es pot imprimir el full
    Public ReadOnly Property Imprimible(ByVal tipImp As Integer) As Boolean
        Get
            Return _full.Imprimible(tipImp)
        End Get
    End Property

    'Indica el numero de full
    Public ReadOnly Property NumFull() As Integer
        Get
            Return _full.NumPag
        End Get
    End Property

    'Indica l'orientacio d'impressió del full
    Public ReadOnly Property Apaisada() As Boolean
        Get
            Return _apaisada
        End Get
    End Property

    Public ReadOnly Property Full As MiroRen.Full
        Get
            Return _full
        End Get
    End Property

    Friend Sub New(ByVal f As Galvelor.alviLia.MiroRen.Full, ByVal parent As Object)
        MyBase.New(parent)

        _full = f

        ' _full.Resolucio is passed to TransformaResolucio as a pixel height and becomes a
        ' resolution value.
        _resolucio = TransformaResolucio(_full.Resolucio)
        Dim r As Rectangle = _full.GetMarc
        ' A frame wider than tall counts as landscape, and the resolution is scaled by
        ' width/height. For example, 200 with a 1500x1000 frame gives 300. A square frame stays
        ' portrait and unscaled. A zero height with a positive width makes the Double division
        ' infinite, so Convert.ToInt32 throws OverflowException.
        If r.Width > r.Height Then
            _resolucio = Convert.ToInt32((_resolucio * r.Width) / r.Height)
            _apaisada = True
        Else
            _apaisada = False
        End If

        _camps = New CampCollection(parent)
        ' ListenCollection is the base class's subscription, and the four AddHandler calls add the
        ' page's own relays. Dispose removes both with UnsubscribeCollection and matching
        ' RemoveHandler calls.
        MyBase.ListenCollection(_camps)
        AddHandler CType(_camps, CollectionBase).OnItemCollectionAdd, AddressOf _camps_OnItemCollectionAdd
        AddHandler CType(_camps, CollectionBase).OnItemChange, AddressOf _camps_OnItemChange
        AddHandler CType(_camps, CollectionBase).OnItemCollectionRemove, AddressOf _camps_OnItemCollectionRemove
        AddHandler CType(_camps, CollectionBase).OnItemClicked, AddressOf _camps_OnItemClicked

    End Sub


    ''' <summary>
    ''' Unhooks the same four handlers that New attached before the base disposal runs. The Nothing
    ''' check lets Dispose run even if construction stopped before the collection existed.
    ''' </summary>
    Public Overrides Sub Dispose()
        If Not _camps Is Nothing Then
            MyBase.UnsubscribeCollection(_camps)
            RemoveHandler CType(_camps, CollectionBase).OnItemCollectionAdd, AddressOf _camps_OnItemCollectionAdd
            RemoveHandler CType(_camps, CollectionBase).OnItemChange, AddressOf _camps_OnItemChange
            RemoveHandler CType(_camps, CollectionBase).OnItemCollectionRemove, AddressOf _camps_OnItemCollectionRemove
            RemoveHandler CType(_camps, CollectionBase).OnItemClicked, AddressOf _camps_OnItemClicked
        End If

        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Calls Activable on each visual of the Full, at indexes 0 to NumVisuals - 1. With no visuals
    ''' the loop does nothing.
    ''' </summary>
    Public Sub RecalcularVisualsActivables()
        For i As Integer = 0 To _full.NumVisuals - 1
            Dim contenidor As MiroRen.Visual = _full.GetVisual(i)
            contenidor.Activable()
        Next
    End Sub

    ''' <summary>
    ''' Ranges are inclusive: 3500 to 3510 give 300 and 1750 to 1760 give 150. Any other height,
    ''' including 0 or a negative value, gives 200. For example, 3505 gives 300 and 3511 gives 200.
    ''' </summary>
    Private Function TransformaResolucio(ByVal alturaPixels As Integer) As Integer
        Dim resolucio As Integer

        'Recuperamos los pixels de la pagina para saber a que resolucion hay que analizarla
        Select Case alturaPixels
            Case 3500 To 3510 : resolucio = 300
            Case 1750 To 1760 : resolucio = 150
            Case Else : resolucio = 200
        End Select

        Return resolucio
    End Function

    ''' <summary>
    ''' Raises 'Camp Add' only when the sender is a CampCollection and the item is a Camp. The
    ''' StringArgs detail of a change is not passed on by the change relay.
    ''' </summary>
    Private Sub _camps_OnItemCollectionAdd(ByVal coleccio As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf coleccio Is CampCollection And TypeOf e.Item Is Camp Then
            NotifyChange("Camp Add")
        End If
    End Sub

    Private Sub _camps_OnItemChange(ByVal item As ItemBase, ByVal s As StringArgs)
        If TypeOf item Is Camp Then
            NotifyChange("Camp Change")
        End If
    End Sub

    Private Sub _camps_OnItemCollectionRemove(ByVal coleccio As CollectionBase, ByVal e As ItemEventArgs)
        If TypeOf coleccio Is CampCollection And TypeOf e.Item Is Camp Then
            NotifyChange("Camp Remove")
        End If
    End Sub

    Private Sub _camps_OnItemSelect(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Camp Then
            NotifySelect(item, e)
        End If
    End Sub

    Private Sub _camps_OnItemShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Camp Then
            NotifyShow(item, e)
        End If
    End Sub

    ''' <summary>
    ''' Re-raises the click as the page's own, with the same item and arguments, so page listeners
    ''' know which field was clicked.
    ''' </summary>
    Private Sub _camps_OnItemClicked(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is Camp Then
            NotifyClick(item, e)
        End If
    End Sub
End Class


''' <summary>
''' The Shadows members narrow the base members to Pagina only when called through a
''' PaginaCollection reference. Calls through the base type use the untyped members.
''' </summary>
Public Class PaginaCollection
    Inherits SelectableCollectionBase

    Public Sub New(ByVal parent As Object)
        MyBase.New(False, parent)
    End Sub

    Public Shadows Function Add(ByVal item As Pagina) As Integer
        Return MyBase.Add(item)
    End Function

    Public Shadows Property Item(ByVal index As Integer) As Pagina
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As Pagina)
            MyBase.Item(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a page with the Friend constructor but does not add it; call Add to place it in the
    ''' collection.
    ''' </summary>
    Public Function NewElement(ByVal Full As MiroRen.Full, ByVal parent As Object) As Pagina
        Return New Pagina(Full, parent)
    End Function

    Public Shadows Property Selected() As Pagina
        Get
            Return MyBase.Selected
        End Get
        Set(ByVal value As Pagina)
            MyBase.Selected = value
        End Set
    End Property

End Class
