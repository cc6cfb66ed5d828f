''' <summary>Colección de barras de herramientas</summary>
Public Class ToolBarCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Evento invocado cuando se hace clic en un elemento de la barra de herramientas
    ''' </summary>
    Public Event OnClick As ToolBarItemClickHandler

    ''' <summary>Crea una nueva colección</summary>
    ''' <param name="parent">Elemento padre de ésta colección de barras de herramientas</param>
    Public Sub New(ByVal parent As Object)
        MyBase.New(parent)
    End Sub

    ''' <summary>Agrega una barra de herramientas a esta colección</summary>
    ''' <param name="Bar">Barra de herramientas a ser agregada</param>
    ''' <returns>Posición de la barra agregada en la colección</returns>
    Public Function Add(ByVal Bar As ToolBar) As Integer
        ' Each call attaches another handler. A toolbar added twice raises OnClick twice per
        ' item click.
        AddHandler Bar.OnClick, AddressOf ToolBar_OnClick
        Return MyBase.Add(Bar)
    End Function

    ''' <summary>Quita una barra de herramientas de esta colección</summary>
    ''' <param name="ToolBar">Barra de herramientas a quitar</param>
    Public Sub Remove(ByVal ToolBar As ToolBar)
        ' Removes the toolbar from the collection and detaches the handler attached in Add.
        If Not ToolBar Is Nothing Then RemoveHandler ToolBar.OnClick, AddressOf ToolBar_OnClick
        MyBase.Remove(ToolBar)
    End Sub

    ''' <summary>Accede a una barra por posición</summary>
    ''' <param name="index">Posición del elemento en la colección</param>
    ''' <value>Barra de herramientas en la posición indicada</value>
    ''' <returns>Barra de herramientas en la posición indicada</returns>
    Public Default Overloads Property Item(ByVal index As Integer) As ToolBar
        Get
            Return CType(MyBase.Item(index), ToolBar)
        End Get
        Set(ByVal Value As ToolBar)
            ' Setting by position detaches the replaced toolbar and attaches the new one, so
            ' its item clicks reach this collection's OnClick.
            Dim old As ToolBar = CType(MyBase.Item(index), ToolBar)
            If Not old Is Nothing Then RemoveHandler old.OnClick, AddressOf ToolBar_OnClick
            If Not Value Is Nothing Then AddHandler Value.OnClick, AddressOf ToolBar_OnClick
            MyBase.Item(index) = Value
        End Set
    End Property

    ''' <summary>Accede a una barra por nombre</summary>
    ''' <param name="name">Nombre de la barra</param>
    ''' <value>Barra de igual nombre o null</value>
    Public Default Overloads ReadOnly Property Item(ByVal name As String) As ToolBar
        Get
            ' The first toolbar with an equal name wins, so duplicate names shadow later bars.
            ' Nothing and "" compare equal here.
            For Each b As ToolBar In Me
                If b.Name = name Then Return b
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>Crea una barra del tipo adecuado, administrada por ésta
    ''' colección</summary>
    ''' <param name="name">Nombre único de la barra de herramientas a ser creada</param>
    ''' <returns>Nueva barra de herramientas</returns>
    Function Create(ByVal name As String) As ToolBar
        ' The new bar gets this collection as parent but is not stored. Call Add so its clicks
        ' are forwarded.
        Return New ToolBar(name, Me)
    End Function

    Private Sub ToolBar_OnClick(ByVal item As ToolBarItem, ByVal source As Object)
        ' Top of the toolbar click chain. The item and source are those passed to
        ' ToolBarItem.Click.
        RaiseEvent OnClick(item, source)
    End Sub

End Class
