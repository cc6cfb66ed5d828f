''' <summary>Barra de controles</summary>
Public Class ToolBar
    Inherits ItemBase

    ''' <summary>Evento invocado cuando el usuario hace clic en un elemento de la barra de herramientas</summary>
    Public Event OnClick As ToolBarItemClickHandler

#Region " Propiedades "
    Private _Name As String

    ''' <summary>Devuelve la colección de elementos de la barra de herramientas</summary>
    ReadOnly Property Items As ToolBarItemCollection
        Get
            Return _Items
        End Get
    End Property

    ''' <summary>
    ''' Nombre de la barra de herramientas.  Identificador unívoco en la colección
    ''' </summary>
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    ''' <summary>Crea una nueva barra de herramientas</summary>
    ''' <param name="name">Nombre único de la nueva barra</param>
    Public Sub New(ByVal name As String, ByVal parent As Object)
        MyBase.New(parent)
        _Name = name
        ' _Items is ReadOnly and created only here, so the handler below stays attached for
        ' the lifetime of the toolbar.
        _Items = New ToolBarItemCollection(Me)
        AddHandler _Items.OnClick, AddressOf _Items_OnClick
        ListenCollection(_Items)
    End Sub


    ''' <summary>
    ''' Part of the click chain ToolBarItem.Click, then ToolBarItemCollection.OnClick, then
    ''' ToolBar.OnClick, then ToolBarCollection.OnClick. Each step passes the original item and
    ''' source unchanged.
    ''' </summary>
    Private Sub _Items_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        RaiseEvent OnClick(item, source)
    End Sub
    '- Colección de elementos de la barra de herramientas -
    Private ReadOnly _Items As ToolBarItemCollection

    ''' <summary>
    ''' Elemento programable no primitivo asociado a la barra de herramientas.
    ''' </summary>
    Property [Tag] As Object

#End Region

End Class
