''' <summary>
''' Objecte que es pinta sobre la superfície d'una pàgina. La posició i la mida són en píxels de la
''' pàgina, a la seva resolució (Pagina.Resolucio).
''' </summary>
Public MustInherit Class ObjecteGrafic

    Private _posicio As Point
    Private _tamany As Size

    Public Property Posicio() As Point
        Get
            Return _posicio
        End Get
        Set(ByVal value As Point)
            _posicio = value
        End Set
    End Property

    Public Property Tamany() As Size
        Get
            Return _tamany
        End Get
        Set(ByVal value As Size)
            _tamany = value
        End Set
    End Property

    Public ReadOnly Property X() As Integer
        Get
            Return _posicio.X
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return _posicio.Y
        End Get
    End Property

    Public ReadOnly Property Amplada() As Integer
        Get
            Return _tamany.Width
        End Get
    End Property

    Public ReadOnly Property Alcada() As Integer
        Get
            Return _tamany.Height
        End Get
    End Property

    ''' <summary>Pinta l'objecte en el graphic, que ja té aplicada la transformació de la pàgina</summary>
    Public MustOverride Sub Pinta(ByVal g As Graphics)

End Class
