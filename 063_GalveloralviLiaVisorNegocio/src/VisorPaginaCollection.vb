' Holds a selectable list of VisorPagina items and passes their events on to one listener. Add
' subscribes to each page's zoom, scrollbar and close events. Zoom and scrollbar events are raised
' again with the sender typed as VisorPagina, while a close event makes the collection remove that
' page. Remove detaches the same handlers, disposes the page and then drops it from the base list,
' so pages should leave through Remove. The file also defines the zoom event arguments and the
' IEditorCamp interface for field editors.
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Expresions
Imports System.Drawing

Public Delegate Sub VisorPaginaPosicionamentScrollbarHandler(ByVal item As VisorPagina, ByVal e As PosicioScrollbarEventArgs)
Public Delegate Sub VisorPaginaZoomHandler(ByVal item As VisorPagina, ByVal e As ZoomEventArgs)

Public Class VisorPaginaCollection
    Inherits SelectableCollectionBase

    Public Event OnZoom As VisorPaginaZoomHandler
    Public Event OnPosicionamentScrollbar As VisorPaginaPosicionamentScrollbarHandler

    ''' <summary>
    ''' Gives the base selection the VisorPagina type; the stored item is converted to VisorPagina
    ''' on every read.
    ''' </summary>
    Public Shadows Property Selected() As VisorPagina
        Get
            Return MyBase.Selected
        End Get
        Set(ByVal value As VisorPagina)
            MyBase.Selected = value
        End Set
    End Property

    Public Overloads Property Item(ByVal index As Integer) As VisorPagina
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As VisorPagina)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Sub New(ByVal parent As Object)
        MyBase.New(False, parent)
    End Sub

    ''' <summary>
    ''' Handlers are attached before the base Add, so the page is wired by the time it is in the
    ''' list; the returned index comes from the base Add.
    ''' </summary>
    Public Function Add(ByVal item As VisorPagina) As Integer
        AddHandler item.OnZoom, AddressOf VisorPagina_OnZoom
        AddHandler item.OnPosicionamentScrollbar, AddressOf VisorPagina_OnPosicionamentScrollbar
        AddHandler item.OnClose, AddressOf VisorPagina_OnClose


        Return MyBase.Add(item)
    End Function

    ''' <summary>
    ''' Undoes the three subscriptions made in Add, so a removed page no longer reaches this
    ''' collection; the cast means any item passed here must be a VisorPagina.
    ''' </summary>
    Public Overrides Sub Remove(ByVal item As ItemBase)
        Dim pagina As VisorPagina = CType(item, VisorPagina)
        RemoveHandler pagina.OnZoom, AddressOf VisorPagina_OnZoom
        RemoveHandler pagina.OnPosicionamentScrollbar, AddressOf VisorPagina_OnPosicionamentScrollbar
        RemoveHandler pagina.OnClose, AddressOf VisorPagina_OnClose

        ' The page is disposed before it leaves the list, so callers must not keep using a page
        ' after removing it.
        pagina.Dispose()

        MyBase.Remove(item)
    End Sub

    Public Function NewElement(ByVal nom As String, ByVal pagina As Pagina, _
        ByVal factorZoom As Double, ByVal parent As Object) As VisorPagina

        Return New VisorPagina(nom, pagina, factorZoom, parent)
    End Function

    Public Function NewElement(ByVal nom As String, ByVal pagina As Pagina, _
       ByVal tipusZoom As eTipusZoomAjustament, ByVal parent As Object) As VisorPagina

        Return New VisorPagina(nom, pagina, tipusZoom, parent)
    End Function

    ''' <summary>
    ''' Compares with Is, so it matches by reference and not by equality; it returns the first
    ''' match, or Nothing when no page shows that Pagina.
    ''' </summary>
    Public Function DonaVisorPaginaPerPagina(ByVal pagina As Pagina) As VisorPagina
        For Each obj As VisorPagina In Me
            If obj.Pagina Is pagina Then Return obj
        Next

        Return Nothing
    End Function

    Private Sub VisorPagina_OnZoom(ByVal item As ItemBase, ByVal e As ZoomEventArgs)
        If TypeOf item Is VisorPagina Then
            RaiseEvent OnZoom(CType(item, VisorPagina), e)
        End If
    End Sub

    Private Sub VisorPagina_OnPosicionamentScrollbar(ByVal item As ItemBase, ByVal e As PosicioScrollbarEventArgs)
        If TypeOf item Is VisorPagina Then
            RaiseEvent OnPosicionamentScrollbar(CType(item, VisorPagina), e)
        End If
    End Sub

    ''' <summary>
    ''' Closing a page goes through Remove, which also unhooks this handler and disposes the page.
    ''' </summary>
    Private Sub VisorPagina_OnClose(ByVal item As ItemBase, ByVal e As EventArgs)
        If TypeOf item Is VisorPagina Then
            Remove(CType(item, VisorPagina))
        End If
    End Sub

End Class

Public Class ZoomEventArgs
    Inherits EventArgs

    Public tipusZoom As eTipusZoomAjustament
    Public factorZoom As Double

    Public Sub New(ByVal tipus As eTipusZoomAjustament, ByVal factorZoom As Double)
        MyBase.New()

        tipusZoom = tipus
        Me.factorZoom = factorZoom
    End Sub

End Class

Public Interface IEditorCamp

    ReadOnly Property Camp() As Camp

    Function ValidarValor(ByVal mostrarMissatge As Boolean, ByRef cancel As Boolean) As Boolean
    ReadOnly Property ValorEditat() As String


    Property EditorVisible() As Boolean
    Sub CanviaLocalitzacio(ByVal rect As Rectangle, ByVal zoom As Double)

    Sub TancaEditor()

    Sub CopiarContingut()
    Sub EnganxarContingut()
    Sub TallarContingut()
End Interface
