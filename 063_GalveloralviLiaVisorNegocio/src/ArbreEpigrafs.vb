' Wraps a navigation tree for the viewer, exposing its help file and a node collection whose
' changes this item listens to. The constructor registers a callback on the tree for page
' visibility changes, and Dispose removes both subscriptions.
Imports Galvelor.AlviLia.MiroRen
Imports Galvelor.alviLia.Visor.Base

Public Class ArbreEpigrafs
    Inherits Galvelor.AlviLia.Visor.Base.ItemBase

    Private _items As NodeArbreNavegacioCollection
    Private _evneniaArbre As ArbreNavegacio

    ''' <summary>
    ''' Kept in a field so that Dispose removes the same delegate instance that was registered.
    ''' </summary>
    Private _fireCanviVisuFull As Formul.FireCanviVisuFull

    Public Property FitxerAjuda As String
        Get
            Return _evneniaArbre.FitxerAjut
        End Get
        Set(value As String)
            _evneniaArbre.FitxerAjut = value
        End Set
    End Property

    Public ReadOnly Property Items() As NodeArbreNavegacioCollection
        Get
            Return _items
        End Get
    End Property

    Public Sub New(evneniaArbre As ArbreNavegacio, parent As Object)
        MyBase.New(parent)
        _evneniaArbre = evneniaArbre
        _items = New NodeArbreNavegacioCollection(parent)

        _fireCanviVisuFull = New Formul.FireCanviVisuFull(AddressOf OnFireCanviVisuFull)

        _evneniaArbre.AddFireCanviVisuFull(_fireCanviVisuFull)
        ListenCollection(_items)
    End Sub

    Public Overrides Sub Dispose()
        If _items IsNot Nothing Then
            UnsubscribeCollection(_items)
        End If
        _evneniaArbre.RemoveCanviVisuFull(_fireCanviVisuFull)
        MyBase.Dispose()
    End Sub

    Private Sub OnFireCanviVisuFull(numFull As Integer, visualitzable As Boolean)
        For Each node As NodeArbreNavegacio In Me.Items
            ' numFull is one lower than NumeroPagina, so numFull 0 matches the node for page 1.
            If node.NumeroPagina = numFull + 1 Then
                node.Enabled = visualitzable
                node.NotifyChange("Enabled")
            End If
        Next
    End Sub
End Class
