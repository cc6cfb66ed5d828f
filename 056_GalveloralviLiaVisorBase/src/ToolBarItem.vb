''' <summary>Elemento de la barra de herramientas</summary>
Public Class ToolBarItem
    Inherits ItemBase

    ''' <summary>Evento invocado cuando el usuario hace clic sobre el elemento</summary>
    Public Event OnClick As ToolBarItemClickHandler

#Region " Propiedades "

    Private _Name As String
    Private _IconName As String
    Private _Tag As Object
    Private _tooltip As String

    ''' <summary>
    ''' Elemento programable no primitivo asociado al elemento (típico Producto de la base).
    ''' </summary>
    Property Tag As Object
        Get
            Return _Tag
        End Get
        Set(ByVal Value As Object)
            _Tag = Value
        End Set
    End Property

    ''' <summary>
    ''' Nombre del elemento.  Identificador unívoco en la colección
    ''' </summary>
    Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    ''' <summary>Crea un nuevo elemento de la barra de herramientas</summary>
    ''' <param name="name">Nombre único del elemento</param>
    ''' <param name="iconName">Nombre del icono a buscar en /Resources/</param>
    Public Sub New(ByVal name As String, ByVal iconName As String, ByVal tag As Object, ByVal parent As Object)
        MyBase.New(parent)
        ' Name is the key used by the collection name indexers. Neither this constructor nor
        ' Add checks that it is unique.
        _Name = name
        _IconName = iconName
        _Tag = tag
    End Sub

    ''' <summary>Algoritmo invocado cuando el usuario hace clic en el elemento</summary>
    ''' <param name="source">Origen de la invocación</param>
    Public Sub Click(ByVal source As Object)
        ' Reaches the collection only if the item was added with ToolBarItemCollection.Add.
        ' With no handler attached, nothing happens.
        RaiseEvent OnClick(Me, source)
    End Sub

#End Region

End Class
