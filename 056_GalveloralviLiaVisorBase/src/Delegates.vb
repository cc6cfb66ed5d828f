''' <summary>
''' Delegado que se invoca cuando el usuario selecciona un elemento de un menú
''' </summary>
''' <param name="item">Elemento del menú seleccionado</param>
''' <param name="source">Objeto que realizó la invocación. Se recomienda una
''' referencia no primitiva.</param>
Public Delegate Sub MenuItemClickHandler(ByVal item As MenuItem, ByVal source As Object)

''' <summary>Delegado del evento ItemBase.Click</summary>
''' <param name="item">Item tocado</param>
''' <param name="e">Parámetros del evento</param>
Public Delegate Sub ItemClickHandler(ByVal item As ItemBase, ByVal e As EventArgs)

''' <summary>Delegado del evento ItemBase.Select</summary>
''' <param name="item">Item tocado</param>
Public Delegate Sub ItemSelectHandler(ByVal item As ItemBase, ByVal e As EventArgs)

''' <summary>Delegado del evento ItemBase.QueryClose</summary>
''' <param name="item">Item afectado</param>
Public Delegate Sub ItemQueryCloseHandler(ByVal item As ItemBase, ByRef e As DialogResultArgs)

''' <summary>Delegado del evento ItemBase.Detach</summary>
''' <param name="item">Item afectado</param>
Public Delegate Sub ItemDetachHandler(ByVal item As ItemBase, ByVal e As EventArgs)

''' <summary>Delegado del evento ItemBase.show</summary>
''' <param name="item">Item afectado</param>
Public Delegate Sub ItemShowHandler(ByVal item As ItemBase, ByVal e As EventArgs)

''' <summary>Delegado del evento ItemBase.close</summary>
''' <param name="item">Item afectado</param>
Public Delegate Sub ItemCloseHandler(ByVal item As ItemBase, ByVal e As EventArgs)

''' <summary>
''' Delegado que se invoca cuando el usuario pide actualizar un ítem
''' </summary>
''' <param name="item">Item a ser actualizado</param>
''' <param name="cancel">Variable en la cual el delegado podrá devolver información sobre si la cancelación se permitió o no.
''' </param>
Public Delegate Sub ItemBeginUpdateHandler(ByVal item As ItemBase, s As StringArgs, ByRef cancel As Boolean)

''' <summary>
''' Delegado que se invoca cuando ya el item fue actualizado
''' </summary>
''' <param name="item">Item actualizado</param>
Public Delegate Sub ItemEndUpdateHandler(ByVal item As ItemBase, e As EventArgs)

''' <summary>
''' Delegado que se invoca cuando es necesario actualizar algún texto del elemento
''' </summary>
''' <param name="item">Item a ser actualizado</param>
Public Delegate Sub ItemChangeHandler(ByVal item As ItemBase, s As StringArgs)

''' <summary>
''' Delegado que se invoca cuando alguien agrega un elemento a la colección
''' </summary>
''' <param name="collection">Coleccion que se modificó</param>
''' <param name="e">Parámetros del evento. Con el elemento adicionado</param>
Public Delegate Sub CollectionAddHandler(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

''' <summary>
''' Delegado que se invoca cuando alguien remueve un elemento de la colección
''' </summary>
''' <param name="collection">Colección que se modificó</param>
''' <param name="e">Parámetros del evento con el elemento que se removió</param>
Public Delegate Sub CollectionRemoveHandler(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

''' <summary>
''' Delegado que se invoca cuando alguien anula la colección
''' </summary>
''' <param name="collection">Colección que se modificó</param>
''' <param name="e">Parámetros del evento</param>
Public Delegate Sub CollectionClearHandler(ByVal collection As CollectionBase, ByVal e As EventArgs)

''' <summary>Delegado que se invoca cuando el elemento seleccionado de la
''' colección cambia como resultado de alguna operación o adición de elementos</summary>
''' <param name="collection">Colección</param>
''' <param name="e">Parámetros del evento, indicando el nuevo selecionado
''' o nothing de no haber nada seleccionado</param>
Public Delegate Sub SelectionChangeHandler(ByVal collection As CollectionBase, ByVal e As ItemEventArgs)

''' <summary>
''' Delegado utilizado cuando el usuario hace clic en un elemento de la barra
''' de herramientas.
''' </summary>
Public Delegate Sub ToolBarItemClickHandler(ByVal item As ToolBarItem, ByVal source As Object)
