''' <summary>
''' Carries one imported entry as plain mutable state: the CodiXBRL and CodiCamp keys, the Valor
''' text, a NotaPie string, a page number and two flags, EsImport and ValorTrobatLLista. No property
''' checks or changes what it stores, so empty or Nothing strings pass straight through. The
''' constructor sets every string to empty, EsImport to False, the page to 0 and ValorTrobatLLista
''' to True, so a new instance counts as found until a caller sets that flag to False.
''' </summary>
Public Class DadesImportacioNode
    Private _codiXBRL As String
    Private _codiCamp As String
    Private _valor As String
    Private _esImport As Boolean
    Private _notaPie As String
    Private _valorTrobatLlista As Boolean
    Private _numPagina As Integer
    Property CodiXBRL() As String
        Get
            Return _codiXBRL
        End Get
        Set(ByVal value As String)
            _codiXBRL = value
        End Set
    End Property

    Property CodiCamp() As String
        Get
            Return _codiCamp
        End Get
        Set(ByVal value As String)
            _codiCamp = value
        End Set
    End Property

    Property Valor() As String
        Get
            Return _valor
        End Get
        Set(ByVal value As String)
            _valor = value
        End Set
    End Property

    Property EsImport() As Boolean
        Get
            Return _esImport
        End Get
        Set(ByVal value As Boolean)
            _esImport = value
        End Set
    End Property

    Property NotaPie() As String
        Get
            Return _notaPie
        End Get
        Set(ByVal value As String)
            _notaPie = value
        End Set
    End Property

    Property ValorTrobatLLista() As Boolean
        Get
            Return _valorTrobatLlista
        End Get
        Set(ByVal value As Boolean)
            _valorTrobatLlista = value
        End Set
    End Property

    Property NumeroPagina() As Integer
        Get
            Return _numPagina
        End Get
        Set(ByVal value As Integer)
            _numPagina = value
        End Set
    End Property

    Sub New()
        _codiCamp = String.Empty
        _codiXBRL = String.Empty
        _valor = String.Empty
        _esImport = False
        _notaPie = String.Empty
        _valorTrobatLlista = True
        _numPagina = 0
    End Sub

End Class
