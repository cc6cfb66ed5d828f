''' <summary>
''' Describes how an imported field maps onto the template: role, tuple, sibling and ancestor
''' conditions, optional renaming and an optional dimension.
''' </summary>
Public Class DadesConversio
    ''' <summary>
    ''' Each backing field is reached only through its matching property. Getters and setters are
    ''' plain pass-throughs with no checks, so callers read back exactly what was stored.
    ''' </summary>
    Private _codiXBRL As String
    Private _codiCamp As String
    Private _rol As String
    ''' <summary>
    ''' Both Boolean flags, _canviarCodi and _retornarMateixValor, start False in the constructor. A
    ''' mapping that never sets them behaves as if both were off.
    ''' </summary>
    Private _canviarCodi As Boolean
    Private _nomTupla As String
    ''' <summary>
    ''' No range is enforced, so zero, negative or repeated orders are stored exactly as given.
    ''' </summary>
    Private _ordreTupla As Integer
    Private _nomGerma As String
    Private _nomGermaLliure As String
    Private _llistaValorsGermaLLiure As String
    ''' <summary>
    ''' Both list fields are held as single raw strings. Nothing in this class splits or parses
    ''' them, so any item format is up to the code that reads them.
    ''' </summary>
    Private _llistaConversio As String
    Private _retornarMateixValor As Boolean
    Private _codiClau2 As String
    Private _valor2 As String
    Private _antecesor As String
    ''' <summary>
    ''' Unlike _ordreTupla, which starts at 0, the two level fields start at 1 in the constructor.
    ''' </summary>
    Private _nivellAntecesor As Integer
    Private _nivellGerma As Integer
    Private _dimensio As String
    Property codiXBRL() As String
        Get
            Return _codiXBRL
        End Get
        Set(ByVal value As String)
            ' The setters accept Nothing. The String.Empty defaults from the constructor therefore
            ' hold only until a caller assigns Nothing explicitly.
            _codiXBRL = value
        End Set
    End Property
    Property codiCamp() As String
        Get
            Return _codiCamp
        End Get
        Set(ByVal value As String)
            _codiCamp = value
        End Set
    End Property
    Property rol() As String
        Get
            Return _rol
        End Get
        Set(ByVal value As String)
            _rol = value
        End Set
    End Property
    Property canviarCodi() As Boolean
        Get
            Return _canviarCodi
        End Get
        Set(ByVal value As Boolean)
            _canviarCodi = value
        End Set
    End Property
    Property nomTupla() As String
        Get
            Return _nomTupla
        End Get
        Set(ByVal value As String)
            _nomTupla = value
        End Set
    End Property
    Property ordreTupla() As Integer
        Get
            Return _ordreTupla
        End Get
        Set(ByVal value As Integer)
            _ordreTupla = value
        End Set
    End Property
    Property nomGerma() As String
        Get
            Return _nomGerma
        End Get
        Set(ByVal value As String)
            _nomGerma = value
        End Set
    End Property
    Property nomGermaLliure() As String
        Get
            Return _nomGermaLliure
        End Get
        Set(ByVal value As String)
            _nomGermaLliure = value
        End Set
    End Property

    Property llistaValorsGermaLLiure() As String
        Get
            Return _llistaValorsGermaLLiure
        End Get
        Set(ByVal value As String)
            _llistaValorsGermaLLiure = value
        End Set
    End Property

    Property llistaConversio() As String
        Get
            Return _llistaConversio
        End Get
        Set(ByVal value As String)
            _llistaConversio = value
        End Set
    End Property

    Property retornarMateixValor() As Boolean
        Get
            Return _retornarMateixValor
        End Get
        Set(ByVal value As Boolean)
            _retornarMateixValor = value
        End Set
    End Property

    Property codiClau2() As String
        Get
            Return _codiClau2
        End Get
        Set(ByVal value As String)
            _codiClau2 = value
        End Set
    End Property
    Property valor2() As String
        Get
            Return _valor2
        End Get
        Set(ByVal value As String)
            _valor2 = value
        End Set
    End Property

    Public Property antecesor() As String
        Get
            Return _antecesor
        End Get
        Set(ByVal value As String)
            _antecesor = value
        End Set
    End Property

    Public Property nivellAntecesor() As Integer
        Get
            Return _nivellAntecesor
        End Get
        Set(ByVal value As Integer)
            _nivellAntecesor = value
        End Set
    End Property

    Public Property nivellGerma() As Integer
        Get
            Return _nivellGerma
        End Get
        Set(ByVal value As Integer)
            _nivellGerma = value
        End Set
    End Property

    ''' <summary>
    ''' Nombre de la dimensión, si se trata de un elemento
    ''' perteneciente a un hipercubo. Si no es vacío.
    ''' </summary>
    ''' <value>Nombre de la dimensión</value>
    ''' <returns>Nombre de la dimensión</returns>
    Public Property Dimensio() As String
        Get
            ' An instance built with New and never given a dimension returns String.Empty here,
            ' not Nothing.
            Return _dimensio
        End Get
        Set(ByVal value As String)
            _dimensio = value
        End Set
    End Property

    ''' <summary>
    ''' Strings start empty, flags False and ordreTupla 0.
    ''' </summary>
    Public Sub New()
        ' Every String field is set to String.Empty, so a fresh instance can be compared or
        ' concatenated without null checks. Only a later setter call can put Nothing back.
        _codiXBRL = String.Empty
        _codiCamp = String.Empty
        _rol = String.Empty
        _canviarCodi = False
        _nomTupla = String.Empty
        ' Zero is already the Integer default, and False the Boolean one, so this line and the two
        ' False assignments change nothing at run time. They keep each field's start value listed
        ' with the others.
        _ordreTupla = 0
        _nomGerma = String.Empty
        _nomGermaLliure = String.Empty
        _llistaValorsGermaLLiure = String.Empty
        _llistaConversio = String.Empty
        _retornarMateixValor = False
        _codiClau2 = String.Empty
        _valor2 = String.Empty
        _antecesor = String.Empty
        ' Ancestor and sibling levels default to 1, the same level PosaValor uses when it is given
        ' 0.
        _nivellAntecesor = 1
        _nivellGerma = 1
        ' An empty dimension is the value the property's own documentation reads as the element
        ' not belonging to a hypercube.
        _dimensio = String.Empty

    End Sub

End Class
