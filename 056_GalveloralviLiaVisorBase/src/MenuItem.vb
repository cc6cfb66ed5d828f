''' <summary>Elemento de un menú</summary>
Public Class MenuItem
    Inherits ItemBase

    ''' <summary>Delegado del evento Click del menú</summary>
    Public Event OnClick As MenuItemClickHandler

    ''' <summary>Texto a desplegarse en el ElementoMenu</summary>
    Public Property Text As String
    ''' <summary>Elemento programable no primitivo (típico Producto de la base)</summary>
    Public Property Tag As Object
    ''' <summary>Nombre del icono relativo a la carpeta Resources</summary>
    Public Property IconName As String
    ''' <summary>
    ''' Nombre del elemento ElementoMenu.  Identificador unívoco en la colección
    ''' </summary>
    Public Property Name As String

    ''' <summary>Crea un nuevo ElementoMenu</summary>
    ''' <param name="name">Nombre único del elemento</param>
    ''' <param name="text">Texto a desplegarse</param>
    ''' <param name="iconName">Nombre a buscarse dentro del directorio Resources</param>
    Public Sub New(ByVal name As String, ByVal text As String, ByVal iconName As String, ByVal tag As Object, ByVal parent As Object)
        MyBase.New(parent)
        ' The constructor fills the auto-property backing fields directly. Parent is handed to
        ' the base unchanged.
        _Name = name
        _Text = text
        _IconName = iconName
        _Tag = tag
    End Sub

    ''' <summary>Método invocado por la interfase gráfica cuando el usuario hace clic</summary>
    ''' <param name="source">Origen del evento. Se recomienda utilizar una opción no primitiva aquí</param>
    Public Sub Click(ByVal source As Object)
        ' RaiseEvent with no handler attached does nothing. An item that was never added
        ' through a collection's Add can therefore be clicked without effect.
        RaiseEvent OnClick(Me, source)
    End Sub

End Class



''' <summary>
''' Colección de opciones del menu
''' </summary>
Public Class MenuItemCollection
    Inherits CollectionBase

    ''' <summary>Delegado del evento Click del menú</summary>
    Public Event OnClick As MenuItemClickHandler

    ''' <summary>Permite establecer el valor de la colección por posición</summary>
    ''' <param name="index">Posición</param>
    ''' <value>Elemento de menú en la posición indicada</value>
    ''' <returns>Elemento de menú en la posición indicada</returns>
    Default Overloads Property Item(ByVal index As Integer) As MenuItem
        Get
            Return CType(MyBase.Item(index), MenuItem)
        End Get
        Set(ByVal Value As MenuItem)
            ' Setting by position attaches no click handler, so an item placed this way is not
            ' forwarded through OnClick. Use Add for items whose clicks must reach the
            ' collection.
            MyBase.Item(index) = Value
        End Set
    End Property

    ''' <summary>Permite acceder a un elemento de la colección por nombre</summary>
    ''' <param name="name">Nombre del elemento</param>
    ''' <value>Elemento del menú con el nombre indicado. Null si no existe.</value>
    Default Overloads ReadOnly Property Item(ByVal name As String) As MenuItem
        Get
            ' Returns the first item whose Name matches, so duplicate names shadow later
            ' items. VB "=" also matches Nothing against "".
            For Each i As MenuItem In Me
                If i.Name = name Then Return i
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>Crea una nueva colección de menus auto-administrables</summary>
    ''' <param name="parent">Elemento padre</param>
    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub

    ''' <summary>Agrega un elemento de menú a la colección</summary>
    ''' <param name="MenuItem">Elemento de menú a ser agregado</param>
    Public Overloads Function Add(ByVal MenuItem As MenuItem) As Integer
        ' The handler is attached before the item is stored. Each call attaches another
        ' handler, so adding the same item twice forwards each of its clicks twice.
        AddHandler MenuItem.OnClick, AddressOf MenuItem_OnClick
        Return MyBase.Add(MenuItem)
    End Function

    ''' <summary>Remueve un elemento de la colección</summary>
    ''' <param name="MenuItem">Elemento del menú a ser removido de la colección</param>
    Public Shadows Sub Remove(ByVal MenuItem As MenuItem)
        RemoveHandler MenuItem.OnClick, AddressOf MenuItem_OnClick
        MyBase.Remove(MenuItem)
    End Sub

    ''' <summary>Crea un nuevo elemento de menú</summary>
    ''' <returns>Un nuevo menú administrado a esta colección</returns>
    ''' <param name="text">Texto a ser desplegado por la interfase gráfica</param>
    ''' <param name="name">Nombre único con el cual se identificará al nuevo elemento dentro de la colección</param>
    Public Function Create(ByVal name As String, ByVal text As String, ByVal iconName As String, ByVal tag As Object, ByVal parent As Object) As MenuItem
        ' The parent comes from the caller, not from this collection. The item is not added;
        ' pass it to Add so its clicks are forwarded.
        Return New MenuItem(name, text, iconName, tag, parent)
    End Function

    ''' <summary>Método invocado cuando el usuario presiona un elemento del menú</summary>
    ''' <param name="item">Elemento del menú en el cual se presionó</param>
    ''' <param name="source">Origen. Se recomienda utilizar una referencia no primitiva</param>
    Private Sub MenuItem_OnClick(ByVal item As MenuItem, ByVal source As Object)
        ' Re-raises with the original item and source, so listeners see which item was clicked
        ' rather than this collection.
        RaiseEvent OnClick(item, source)
    End Sub

    ''' <summary>Busca una opción del menú por tag</summary>
    ''' <param name="tag">Tag a buscar</param>
    ''' <returns>Opción del menú que contiene el tag indicado. Si no existe, devuelve nulo.</returns>
    Public Function FindByTag(ByVal tag As Object) As MenuItem
        For Each i As MenuItem In Me
            ' "Is" compares references. A value-type tag is boxed anew on each call and never
            ' matches the stored box, which is why non-primitive tags are recommended. A
            ' Nothing tag matches the first item that has no Tag.
            If i.Tag Is tag Then
                Return i
            End If
        Next
        Return Nothing
    End Function

End Class
