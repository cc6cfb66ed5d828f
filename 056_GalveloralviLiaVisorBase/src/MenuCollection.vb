''' <summary>Collección de menús</summary>
Public Class MenuCollection
    Inherits CollectionBase

    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub

    ''' <summary>Agrega un menú a la colección</summary>
    ''' <param name="Menu">Menú a ser agregado</param>
    Public Function Add(ByVal Menu As Menu) As Integer
        ' Add attaches no event handler to the menu, and this collection declares no event for
        ' forwarding.
        Return MyBase.Add(Menu)
    End Function


    ''' <summary>Elmina un menú de la colección</summary>
    ''' <param name="Menu">Menu a ser eliminado</param>
    Public Sub Remove(ByVal Menu As Menu)
        MyBase.Remove(Menu)
    End Sub

    ''' <summary>Crea un nuevo menú</summary>
    ''' <returns>Nuevo menú</returns>
    ''' <param name="name">Nombre del menú</param>
    Public Function Create(ByVal name As String, ByVal iconName As String, ByVal tag As Object, ByVal parent As Object) As Menu
        ' The new menu is not stored here; pass it to Add to put it in the collection.
        Return New Menu(name, iconName, tag, parent)
    End Function

    ''' <summary>Permite acceder a la colección por posición</summary>
    ''' <param name="index">Posición</param>
    ''' <value>Menú en la posición indicada</value>
    Default Public Overloads Property Item(ByVal index As Integer) As Menu
        Get
            Return CType(MyBase.Item(index), Menu)
        End Get
        Set(ByVal value As Menu)
            ' Setting by position replaces the entry directly, without going through Add.
            MyBase.Item(index) = value
        End Set
    End Property


    ''' <summary>Permite acceder a la colección por nombre</summary>
    ''' <param name="name">Nombre del menú</param>
    ''' <value>Menu con el nombre indicado. Null si no existe.</value>
    Default Public Overloads ReadOnly Property Item(ByVal name As String) As Menu
        Get
            ' Linear scan that returns the first match. With duplicate names, later menus
            ' cannot be reached by name. VB string "=" treats Nothing and "" as equal, so
            ' either value finds a menu whose Name is the other.
            For Each m As Menu In Me
                If m.Name = name Then
                    Return m
                End If
            Next
            Return Nothing
        End Get
    End Property

End Class
