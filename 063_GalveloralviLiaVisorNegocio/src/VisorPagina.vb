' Holds one view of a Pagina with a name and a zoom state. It turns zoom and scrollbar requests
' into the OnZoom and OnPosicionamentScrollbar events. While attached it listens to the page's
' OnShow: reassigning Pagina moves that subscription and Dispose drops it. A show is re-raised
' only while this view is selected and comes from its current page. The zoom mode and factor are
' kept as a pair, which FerZoom() replays.
Imports Galvelor.alviLia.Visor.Base

Public Class VisorPagina
    Inherits ItemBase

    Private _tipusZoom As eTipusZoomAjustament
    ''' <summary>
    ''' The mode-based constructor leaves this 0.5 factor in place.
    ''' </summary>
    Private _factorZoom As Double = 0.5
    Private _pagina As Pagina

    Private _nom As String

    Public Event OnZoom As VisorPaginaZoomHandler
    Public Event OnPosicionamentScrollbar As VisorPaginaPosicionamentScrollbarHandler

    Public Property Pagina() As Pagina
        Get
            Return _pagina
        End Get
        Set(ByVal value As Pagina)
            ' Assigning the same page does nothing. A different page moves the OnShow handler and
            ' marks the view dirty, whereas Nom marks it dirty on every set.
            If _pagina IsNot value Then
                If Not _pagina Is Nothing Then
                    RemoveHandler _pagina.OnShow, AddressOf _pagina_OnShow
                End If
                _pagina = value
                If Not _pagina Is Nothing Then
                    AddHandler _pagina.OnShow, AddressOf _pagina_OnShow
                End If
                IsDirty = True
            End If
        End Set
    End Property

    Public Property Nom() As String
        Get
            Return _nom
        End Get
        Set(ByVal value As String)
            _nom = value
            IsDirty = True
        End Set
    End Property

    Public Property FactorZoom() As Double
        Get
            Return _factorZoom
        End Get
        Set(ByVal value As Double)
            ' Raises no event and leaves the mode unchanged; call FerZoom() to apply the new
            ' factor.
            _factorZoom = value
        End Set
    End Property

    Public ReadOnly Property TipusZoom() As eTipusZoomAjustament
        Get
            Return _tipusZoom
        End Get
    End Property

    Public Sub New(ByVal nom As String, ByVal pagina As Pagina, ByVal factorZoom As Double, ByVal parent As Object)
        ' This overload sets the mode to NoAjustar and then overwrites the 0.5 default with the
        ' given factor.
        Me.New(nom, pagina, eTipusZoomAjustament.NoAjustar, parent)

        _factorZoom = factorZoom
    End Sub

    Public Sub New(ByVal nom As String, ByVal pagina As Pagina, ByVal tipusZoom As eTipusZoomAjustament, ByVal parent As Object)
        MyBase.New(parent)

        _nom = nom
        _pagina = pagina
        _tipusZoom = tipusZoom

        If Not _pagina Is Nothing Then
            AddHandler _pagina.OnShow, AddressOf _pagina_OnShow
        End If
    End Sub

    Public Overrides Sub Dispose()
        If Not _pagina Is Nothing Then
            RemoveHandler _pagina.OnShow, AddressOf _pagina_OnShow
        End If

        MyBase.Dispose()
    End Sub

    Public Sub FerZoom()
        RaiseEvent OnZoom(Me, New ZoomEventArgs(_tipusZoom, _factorZoom))
    End Sub

    ''' <summary>
    ''' Keeps the stored factor. For example, after FerZoom(1.5), a call with a fit mode sends that
    ''' mode with factor 1.5.
    ''' </summary>
    Public Sub FerZoom(ByVal tipusZoom As eTipusZoomAjustament)
        _tipusZoom = tipusZoom
        RaiseEvent OnZoom(Me, New ZoomEventArgs(tipusZoom, _factorZoom))
    End Sub

    Public Sub FerZoom(ByVal factorZoom As Double)
        ' Stores NoAjustar as the mode together with the new factor, so a later
        ' FerZoom() keeps this factor.
        _tipusZoom = eTipusZoomAjustament.NoAjustar
        _factorZoom = factorZoom
        RaiseEvent OnZoom(Me, New ZoomEventArgs(eTipusZoomAjustament.NoAjustar, _factorZoom))
    End Sub

    Public Sub FerPosicionamentScrollbar(ByVal tipus As eTipusPosicionamentScrollbar)
        RaiseEvent OnPosicionamentScrollbar(Me, New PosicioScrollbarEventArgs(tipus))
    End Sub

    Private Sub _pagina_OnShow(ByVal item As ItemBase, ByVal e As EventArgs)
        If Selected AndAlso TypeOf item Is Pagina AndAlso item Is _pagina Then
            NotifyShow()
        End If
    End Sub
End Class
