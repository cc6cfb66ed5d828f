' Provides the design-time behaviour of the BarraNavegacion control. Five designer verbs add,
' remove, move up or move down items, or toggle Fill docking. Each verb runs inside a designer
' transaction and raises changing/changed notifications on the Items or Dock property, so the host
' can undo the change and reserialize. Initialize binds the designer to the control and hooks host
' change events and control events, and Dispose unhooks the same handlers. When the host removes
' an item or the whole control, the collection and the item panels are cleaned up. Button clicks
' select the item in the designer, new items get designable panels, and GetHitTest passes clicks
' on the splitter and selection buttons to the control.
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Namespace BarraNavegacion
    ''' <summary>
    ''' Designer para el control <see cref="BarraNavegacion"/> usado por visual studio en tiempo de diseño. 
    ''' Esta clase se basa en como tipView, Treeview y la clase TabControl de Visual Studio son manejados 
    ''' en tiempo de diseño. Ver Configuracion de un control diseñador en el manual del programador 
    ''' del SDK.
    ''' </summary>
    Friend Class BarraNavegacionDesigner
        Inherits ControlDesigner

        ''' <summary>
        ''' Control being designed, set in Initialize; every verb and handler dereferences it, so
        ''' they depend on Initialize having run first.
        ''' </summary>
        Private MyControl As BarraNavegacion

        ''' <summary>
        ''' Verbs are registered in the constructor, before any component is attached, so every
        ''' instance shows them in its designer context menu; their handlers only do work once
        ''' MyControl is set.
        ''' </summary>
        Public Sub New()
            ' Se crea un verbo que se usa al poner el control en un formulario

            Dim dock As New DesignerVerb("Acoplar/Desacoplar del control padre", AddressOf OnDock)
            Me.Verbs.Add(dock)

            Dim add As New DesignerVerb("Agregar item", AddressOf OnAddItem)
            Me.Verbs.Add(add)

            Dim remove As New DesignerVerb("Quitar item seleccionado", AddressOf OnRemoveItem)
            Me.Verbs.Add(remove)

            Dim subir As New DesignerVerb("Subir item seleccionado", AddressOf OnSubirItem)
            Me.Verbs.Add(subir)

            Dim bajar As New DesignerVerb("Bajar item seleccionado", AddressOf OnBajarItem)
            Me.Verbs.Add(bajar)
        End Sub
        Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
            MyBase.Initialize(component)

            ' CType throws InvalidCastException if this designer is attached to a component of
            ' another type.
            MyControl = CType(component, BarraNavegacion)

            ' Host change events are only hooked when the service is available; Dispose checks the
            ' same way before unhooking.
            If Not Me.ServicioCambio() Is Nothing Then
                AddHandler Me.ServicioCambio().ComponentChanging, AddressOf OnComponentChanging
                AddHandler Me.ServicioCambio().ComponentChanged, AddressOf OnComponentChanged
                AddHandler Me.ServicioCambio().ComponentRemoving, AddressOf OnComponentRemoving
            End If

            ' ItemAgregado makes the panels of new items designable, BotonClickEvento mirrors
            ' button clicks into the designer selection, and size changes of the left panel are
            ' reported as AnchoPanelSecundario changes.
            AddHandler MyControl.ItemAgregado, AddressOf OnItemAgregado
            AddHandler MyControl.BotonClickEvento, AddressOf OnBotonClickEvento
            AddHandler MyControl.pnIzquierdo.SizeChanged, AddressOf OnPanelIzquierdoSizeChanged
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not Me.ServicioCambio() Is Nothing Then
                    RemoveHandler Me.ServicioCambio().ComponentChanging, AddressOf OnComponentChanging
                    RemoveHandler Me.ServicioCambio().ComponentChanged, AddressOf OnComponentChanged
                    RemoveHandler Me.ServicioCambio().ComponentRemoving, AddressOf OnComponentRemoving
                End If

                ' These are removed without a check and rely on MyControl having been set by
                ' Initialize.
                RemoveHandler MyControl.ItemAgregado, AddressOf OnItemAgregado
                RemoveHandler MyControl.BotonClickEvento, AddressOf OnBotonClickEvento
                RemoveHandler MyControl.pnIzquierdo.SizeChanged, AddressOf OnPanelIzquierdoSizeChanged
            End If
            MyBase.Dispose(disposing)
        End Sub
        ''' <summary>
        ''' Exposing Items as associated components makes designer operations on the control, such
        ''' as copying it, include its items.
        ''' </summary>
        Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
            Get
                ' Se devuelve la colección de elementos.
                Return MyControl.Items
            End Get
        End Property
#Region "Funciones de ayuda"
        ''' <summary>
        ''' Each helper asks for the service on every call rather than caching it, and gets Nothing
        ''' when the host does not provide it.
        ''' </summary>
        Private Function ServicioSeleccion() As ISelectionService
            Return CType(Me.GetService(GetType(ISelectionService)), ISelectionService)
        End Function
        Private Function ServicioCambio() As IComponentChangeService
            Return CType(Me.GetService(GetType(IComponentChangeService)), IComponentChangeService)
        End Function
        Private Function DesignerHost() As IDesignerHost
            Return CType(Me.GetService(GetType(IDesignerHost)), IDesignerHost)
        End Function
#End Region
#Region "Agregar, Quitar, Subir y bajar"
        Private Sub OnAddItem(ByVal sender As Object, ByVal e As EventArgs)
            ' The Items descriptor is used for the changing/changed pair that lets the host record
            ' undo and reserialize the collection.
            Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")

            If Not Me.DesignerHost() Is Nothing Then
                Dim t As DesignerTransaction = Nothing
                Try
                    Try
                        ' The transaction groups creating the component and changing the
                        ' collection into one undo unit.
                        t = Me.DesignerHost().CreateTransaction("Añadir item")
                        MyBase.RaiseComponentChanging(prop)
                    Catch ex As CheckoutException
                        ' If the user cancels the file checkout, the verb ends quietly, and
                        ' Finally still commits the transaction because Return passes through it;
                        ' any other checkout failure propagates.
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    ' The name is unique in the host, for example ItemBarraNavegacion3, and also
                    ' serves as the initial caption.
                    Dim itemName As String = GenerateNewItemName()
                    ' CreateComponent sites the item in the host under that name, so it is written
                    ' into the designer code.
                    Dim ctrl As ItemBarraNavegacion = CType(Me.DesignerHost().CreateComponent(GetType(ItemBarraNavegacion), itemName), ItemBarraNavegacion)
                    ctrl.Titulo = itemName
                    ' Adding runs ItemCollection.OnInsertComplete, which hands the item to the
                    ' control's AgregarItem.
                    MyControl.Items.Add(ctrl)

                    MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                Finally
                    If Not (t Is Nothing) Then
                        t.Commit()
                    End If
                End Try
            End If
        End Sub
        Private Sub OnRemoveItem(ByVal sender As Object, ByVal e As EventArgs)
            ' Nothing happens on an empty collection; if no item is selected,
            ' ItemCollection.Remove returns without change.
            If Not (MyControl Is Nothing) AndAlso MyControl.Items.Count > 0 Then
                Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")
                Dim item As ItemBarraNavegacion = MyControl.ItemSeleccionado

                If Not Me.DesignerHost() Is Nothing Then
                    Dim t As DesignerTransaction = Nothing

                    Try
                        Try
                            t = Me.DesignerHost().CreateTransaction("Eliminar item seleccionado")
                            MyBase.RaiseComponentChanging(prop)
                        Catch ex As CheckoutException
                            If ex Is CheckoutException.Canceled Then
                                Return
                            End If
                            Throw
                        End Try

                        ' autoDestroy True destroys both panels and the item component in the
                        ' host, besides removing it from the list.
                        MyControl.Items.Remove(item, Me.DesignerHost(), True)

                        MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                    Finally
                        If Not (t Is Nothing) Then
                            t.Commit()
                        End If
                    End Try
                End If
            End If
        End Sub
        Private Sub OnSubirItem(ByVal sender As Object, ByVal e As EventArgs)
            Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")
            Dim item As ItemBarraNavegacion = MyControl.ItemSeleccionado

            ' Moving up needs a selected item that is not already first; GetIndex gives -1 for an
            ' item not in the list, which also fails the index > 0 test.
            If Not Me.DesignerHost() Is Nothing AndAlso Not item Is Nothing AndAlso Me.MyControl.Items.GetIndex(item) > 0 Then
                Dim t As DesignerTransaction = Nothing

                Try
                    Try
                        t = Me.DesignerHost().CreateTransaction("Subir item")
                        MyBase.RaiseComponentChanging(prop)
                    Catch ex As CheckoutException
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    ' The order is rebuilt in a new collection, and each Add on it also reaches
                    ' the control's AgregarItem through OnInsertComplete. Example: items A, B, C
                    ' with C selected (index 2); at i = 1 the copy takes Items(2) = C, and at i =
                    ' 2 it takes Items(1) = B, giving A, C, B.
                    Dim copy As New ItemCollection(MyControl)
                    For i As Integer = 0 To MyControl.Items.Count - 1
                        If i = MyControl.Items.GetIndex(item) - 1 Then
                            copy.Add(MyControl.Items(i + 1))
                        ElseIf i = MyControl.Items.GetIndex(item) Then
                            copy.Add(MyControl.Items(i - 1))
                        Else
                            copy.Add(MyControl.Items(i))
                        End If
                    Next

                    ' The reordered collection replaces the control's Items, and the changed
                    ' notification that follows lets the host reserialize the new order.
                    MyControl.Items = copy

                    MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                Finally
                    If Not (t Is Nothing) Then
                        t.Commit()
                    End If
                End Try
            End If
        End Sub
        Private Sub OnBajarItem(ByVal sender As Object, ByVal e As EventArgs)
            Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")
            Dim item As ItemBarraNavegacion = MyControl.ItemSeleccionado

            ' Moving down needs a selected item whose index is below the last position.
            If Not Me.DesignerHost() Is Nothing AndAlso Not item Is Nothing AndAlso Me.MyControl.Items.GetIndex(item) < Me.MyControl.Items.Count - 1 Then
                Dim t As DesignerTransaction = Nothing

                Try
                    Try
                        t = Me.DesignerHost().CreateTransaction("Bajar item")
                        MyBase.RaiseComponentChanging(prop)
                    Catch ex As CheckoutException
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    ' Example: items A, B, C with A selected (index 0); at i = 0 the copy takes
                    ' Items(1) = B, and at i = 1 it takes Items(0) = A, giving B, A, C.
                    Dim copy As New ItemCollection(MyControl)
                    For i As Integer = 0 To MyControl.Items.Count - 1
                        If i = MyControl.Items.GetIndex(item) + 1 Then
                            copy.Add(MyControl.Items(i - 1))
                        ElseIf i = MyControl.Items.GetIndex(item) Then
                            copy.Add(MyControl.Items(i + 1))
                        Else
                            copy.Add(MyControl.Items(i))
                        End If
                    Next

                    MyControl.Items = copy

                    MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                Finally
                    If Not (t Is Nothing) Then
                        t.Commit()
                    End If
                End Try
            End If
        End Sub
        Private Sub OnComponentChanging(ByVal sender As Object, ByVal e As ComponentChangingEventArgs)
            ' Host changes to this component on a member named ItemBarraNavegacion are
            ' re-announced as changes to Items, so the collection is reserialized; other members
            ' and components are ignored.
            If e.Component Is Me.Component AndAlso Not (e.Member Is Nothing) AndAlso e.Member.Name = "ItemBarraNavegacion" Then
                Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")
                MyBase.RaiseComponentChanging(prop)
            End If
        End Sub
        ''' <summary>
        ''' Changed-phase counterpart of OnComponentChanging, using the same filter.
        ''' </summary>
        Private Sub OnComponentChanged(ByVal sender As Object, ByVal e As ComponentChangedEventArgs)
            If e.Component Is Me.Component AndAlso Not (e.Member Is Nothing) AndAlso e.Member.Name = "ItemBarraNavegacion" Then
                Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")
                MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
            End If
        End Sub
        ''' <summary>
        ''' The host raises this for every component it removes, not only for this control or its
        ''' items.
        ''' </summary>
        Private Sub OnComponentRemoving(ByVal sender As Object, ByVal e As ComponentEventArgs)
            Try
                Dim changeService As IComponentChangeService = CType(Me.GetService(GetType(IComponentChangeService)), IComponentChangeService)
                Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Items")

                ' Returns without any cleanup when either the host or the change service is
                ' missing.
                If Me.DesignerHost() Is Nothing OrElse changeService Is Nothing Then
                    Return
                End If

                ' An item deleted directly in the host is taken out of the list with autoDestroy
                ' False, because the host is already destroying the item; its panels are still
                ' destroyed.
                If TypeOf e.Component Is ItemBarraNavegacion Then
                    Dim item As ItemBarraNavegacion = CType(e.Component, ItemBarraNavegacion)

                    If MyControl.Items.Contains(item) Then
                        MyBase.RaiseComponentChanging(prop)
                        MyControl.Items.Remove(item, Me.DesignerHost(), False)
                        MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                    End If
                End If

                ' When the control itself is removed, every item is destroyed with its panels.
                ' Iterating from the last index down keeps the remaining indices valid as each
                ' removal shrinks the list. Each destroyed item re-enters this handler, but it is
                ' no longer contained, so the handler skips it.
                If e.Component Is MyControl Then
                    For i As Integer = MyControl.Items.Count - 1 To 0 Step -1
                        MyBase.RaiseComponentChanging(prop)
                        MyControl.Items.Remove(MyControl.Items(i), Me.DesignerHost(), True)
                        MyBase.RaiseComponentChanged(prop, Nothing, Nothing)
                    Next
                End If
            Catch ex As Exception
                ' The error is shown to the user and then rethrown, so the host still sees the
                ' failure.
                GestorMensajes.Mensaje.MostrarError(ex, Nothing)
                Throw
            End Try
        End Sub
#End Region

        Private Sub OnItemAgregado(ByVal sender As Object, ByVal e As BarraNavegacion.ItemEventArgs)
            ' EnableDesignMode lets both panels of the new item accept controls dropped in the
            ' designer, each registered under the panel's Name.
            Me.EnableDesignMode(e.Item.PanelPrincipal, e.Item.PanelPrincipal.Name)
            Me.EnableDesignMode(e.Item.PanelSecundario, e.Item.PanelSecundario.Name)
        End Sub

        Private Sub OnDock(ByVal sender As Object, ByVal eevent As EventArgs)
            ' Same transaction and checkout pattern as the item verbs, applied to the Dock
            ' property.
            Dim prop As MemberDescriptor = TypeDescriptor.GetProperties(Me.Component)("Dock")

            If Not (Me.DesignerHost() Is Nothing) Then
                Dim t As DesignerTransaction = Nothing
                Try
                    Try
                        t = Me.DesignerHost().CreateTransaction("Dock")
                        Me.RaiseComponentChanging(prop)
                    Catch ex As CheckoutException
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    ' Any style other than Fill becomes Fill, and Fill becomes None; for example
                    ' Top goes to Fill, then to None.
                    If MyControl.Dock <> DockStyle.Fill Then
                        MyControl.Dock = DockStyle.Fill
                    Else
                        MyControl.Dock = DockStyle.None
                    End If

                    Me.RaiseComponentChanged(prop, Nothing, Nothing)
                Finally
                    If Not (t Is Nothing) Then
                        t.Commit()
                    End If
                End Try
            End If
        End Sub

        ' Aqui se selecciona el control en tiempo de desarrollo al producirse el click del usuario sobre el control BarraNavegacion
        ' Solo se lo hace visible en el tiempo de diseño, y solo cuando el e.Item asociado tenga algo que mostrar

        Private Sub OnBotonClickEvento(ByVal sender As Object, ByVal e As BarraNavegacion.ItemEventArgs)
            ' Needs both a selection service and an item to select.
            If (Not (Me.ServicioSeleccion() Is Nothing)) AndAlso Not (e.Item Is Nothing) Then
                Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me.Component)("ItemSeleccionado")
                Me.RaiseComponentChanging(prop)

                ' A one-element list makes the clicked item the only selected component, so the
                ' property grid shows that item.
                Dim list As New ArrayList()
                list.Add(e.Item)
                Me.ServicioSeleccion().SetSelectedComponents(list)
                Me.RaiseComponentChanged(prop, Nothing, Nothing)
            End If
        End Sub

        ' Captura el evento en que el panel izquierdo ha cambiado de ancho
        ' Se usa para actualizar el valor de la property AnchoPanelSecundario

        Private Sub OnPanelIzquierdoSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' No value is changed here; the changing/changed pair with no old or new values marks
            ' AnchoPanelSecundario as modified, so the new width is serialized.
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(Me.Component)("AnchoPanelSecundario")
            Me.RaiseComponentChanging(prop)
            Me.RaiseComponentChanged(prop, Nothing, Nothing)
        End Sub

        ' Determina si el punto point esta en el boton o en el split
        ' Y evita que el punto sea tratado como un control por parte del CLR

        Protected Overrides Function GetHitTest(ByVal point As Point) As Boolean

            ' ==============================================================================================
            ' Existe un bug en el visualizador del IDE por el cual el componente hijo 'Split' se mueve
            ' dentro del control priancipal 'BarraNavegacion', es decir termina corriendo con una posición
            ' diferente a donde el principal realmenmte se esta mostrando, este Hack evita que el clr pase
            ' los eventos de interacción con con el mause al componente 'Split' de forma de no entorpecer    
            ' las interacciones en el objeto principal
            Dim p As Point = Me.MyControl.PointToClient(point)
            ' The point arrives in screen coordinates and is converted to the control's client
            ' coordinates, in which the splitter's Bounds are expressed. Returning True sends the
            ' mouse to the control instead of the designer.
            If Me.MyControl.Split.Bounds.Contains(p) Then Return True

            ' Evita que el punto sea tratado como un control por parte del CLR
            ' Lo cual entorpece el manejo de la seleccion del catalogo en tiempo de ejecucion
            For Each ctl As Control In Me.MyControl.pnBotones.Controls
                ' Selection buttons sit in pnBotones, so the point is converted again to that
                ' panel's client coordinates. A hit returns True, which lets the click reach the
                ' button and BotonClickEvento update the selection.
                If TypeOf ctl Is Botones.BotonSeleccion Then
                    p = Me.MyControl.pnBotones.PointToClient(point)
                    If ctl.Bounds.Contains(p) Then
                        Return True
                    End If
                End If
            Next

            ' Everywhere else the designer keeps the mouse for its own selecting and dragging.
            Return False
        End Function

        ' Genera un nombre de item que no este usado en el diseñador
        Protected Function GenerateNewItemName() As String
            ' Counts up from 1 until the reference service knows no component by the candidate
            ' name. Example: with ItemBarraNavegacion1 and ItemBarraNavegacion2 taken, the third
            ' probe returns ItemBarraNavegacion3. i is incremented after the test, but nombre
            ' keeps the free candidate.
            Dim i As Integer = 1
            Dim existe As Boolean = False
            Dim refService As IReferenceService = CType(Me.GetService(GetType(IReferenceService)), IReferenceService)
            Dim nombre As String
            Do
                nombre = "ItemBarraNavegacion" & i.ToString()
                existe = Not refService.GetReference(nombre) Is Nothing
                i += 1
            Loop While existe
            Return nombre
        End Function
    End Class
End Namespace
