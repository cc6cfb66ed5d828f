''' <summary>Colección de elementos de la barra de herramientas</summary>
Public Class ToolBarItemCollection
    Inherits CollectionBase

    ''' <summary>Evento invocado cuando se hace clic en un elemento</summary>
    Public Event OnClick As ToolBarItemClickHandler

    ''' <summary>Crea una colección de elementos</summary>
    ''' <param name="parent">Elemento padre. En general la instancia de ToolBar asociada a esta colección</param>
    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub

    ''' <summary>Agrega un elemento a la colección</summary>
    ''' <param name="ToolBarItem">Elemento a agregar</param>
    Public Function Add(ByVal ToolBarItem As ToolBarItem) As Integer
        ' The handler is attached before storing. Adding the same item twice attaches a second
        ' handler and forwards each click twice.
        AddHandler ToolBarItem.OnClick, AddressOf ToolBarItem_OnClick
        Return MyBase.Add(ToolBarItem)
    End Function

    ''' <summary>Remueve un elemento de la colección</summary>
    ''' <param name="ToolBarItem">Elemento a remover</param>
    Public Overloads Sub Remove(ByVal ToolBarItem As ToolBarItem)
        MyBase.Remove(ToolBarItem)
        RemoveHandler ToolBarItem.OnClick, AddressOf ToolBarItem_OnClick
    End Sub

    ''' <summary>Accede al elemento en la posición indicada</summary>
    ''' <param name="index">Posición del elemento en la colección</param>
    ''' <value>Elemento en la posición indicada</value>
    ''' <returns>Elemento en la posición indicada</returns>
    Public Default Overloads Property Item(ByVal index As Integer) As ToolBarItem
        Get
            Return CType(MyBase.Item(index), ToolBarItem)
        End Get
        Set(ByVal Value As ToolBarItem)
            ' Setting by position moves the click handler from the replaced item to the new one.
            Dim old As ToolBarItem = CType(MyBase.Item(index), ToolBarItem)
            MyBase.Item(index) = Value
            If Not old Is Nothing Then RemoveHandler old.OnClick, AddressOf ToolBarItem_OnClick
            If Not Value Is Nothing Then AddHandler Value.OnClick, AddressOf ToolBarItem_OnClick
        End Set
    End Property

    ''' <summary>Accede al elemento por nombre</summary>
    ''' <param name="name">Nombre del elemento a buscar</param>
    ''' <value>Elemento con igual nombre o null</value>
    Public Default Overloads ReadOnly Property Item(ByVal name As String) As ToolBarItem
        Get
            ' Linear scan returning the first match. Duplicate names hide later items, and
            ' Nothing matches "" under VB string comparison.
            For Each i As ToolBarItem In Me
                If i.Name = name Then Return i
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>Crea un elemento</summary>
    ''' <param name="name">Nombre del elemento. Identificador unívoco en la colección</param>
    ''' <param name="iconName">Nombre del icono que se busca dentro de /Resources/. También deberá existir una versión pequeña denominada nombre-sm.png</param>
    ''' <param name="tag">Tag del elemento. No mostrado, utilizado por lógicas o como contenedor para un elemento de persistencia (Producto)</param>
    ''' <returns>Nuevo elemento</returns>
    Public Function Create(ByVal name As String, ByVal iconName As String, ByVal tag As Object) As ToolBarItem
        ' Unlike MenuItemCollection.Create, the parent is always this collection. The item is
        ' still not stored until it is passed to Add.
        Return New ToolBarItem(name, iconName, tag, Me)
    End Function

    Private Sub ToolBarItem_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        ' Forwards to the owning ToolBar, which subscribes in its constructor, with the
        ' original item and source.
        RaiseEvent OnClick(item, source)
    End Sub

    ''' <summary>Busca un elemento en la barra de herramientas por Tag</summary>
    ''' <param name="tag">Tag a buscar</param>
    ''' <returns>Elemento con el Tag indicado o nulo</returns>
    Public Function FindByTag(ByVal tag As Object) As ToolBarItem
        For Each i As ToolBarItem In Me
            ' Reference comparison: a boxed value-type tag passed here never matches the
            ' stored one, and a Nothing tag returns the first item without a Tag.
            If i.Tag Is tag Then
                Return i
            End If
        Next
        Return Nothing
    End Function

End Class
