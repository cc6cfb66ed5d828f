' Design-time support for RejillaGrupo: it opens the control's three inner panels to design-time
' editing, adds four context verbs and passes mouse input to the splitter and panels. Initialize
' stores the control that every other member reads, so it has to run before any verb, resize
' handler or hit test. The dock toggle and the display-mode verbs each wrap their change in a
' designer transaction between ComponentChanging and ComponentChanged notifications, so each
' change becomes one undoable step.
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace RejillaDetalle

Friend Class RejillaGrupoDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

    ' Specify the control class to be designed.
    Private MyControl As RejillaGrupo

    ''' <summary>
    ''' The verbs use no component state, so they can be added here before Initialize runs; each
    ''' menu entry calls the handler bound to it.
    ''' </summary>
    Public Sub New()
            Dim verb As New DesignerVerb("Acoplar/Desacoplar del control padre", New EventHandler(AddressOf OnDock))
            Me.Verbs.Add(verb)

            Dim verb2 As New DesignerVerb("Visualización 'RejillaDetalle'", New EventHandler(AddressOf VisualizacionRejDet))
            Me.Verbs.Add(verb2)

            Dim verb3 As New DesignerVerb("Visualización 'Solo Rejilla'", New EventHandler(AddressOf VisualizacionSoloRej))
            Me.Verbs.Add(verb3)

            Dim verb4 As New DesignerVerb("Visualización 'Solo Detalle'", New EventHandler(AddressOf VisualizacionSoloDet))
            Me.Verbs.Add(verb4)

    End Sub

    ' Use the Initialize method of the ParentControlDesigner class.
    Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
        MyBase.Initialize(component)

        ' Set the control to be designed (specified as a class-level variable).
        MyControl = CType(component, RejillaGrupo)

            ' EnableDesignMode exposes each inner panel under its own name, so it can be selected
            ' and filled with controls on the design surface.
            EnableDesignMode(MyControl.pnBotones, MyControl.pnBotones.Name)

            EnableDesignMode(MyControl.pnDetalle, MyControl.pnDetalle.Name)

            EnableDesignMode(MyControl.pnNavegacion, MyControl.pnNavegacion.Name)

            EnableDragDrop(True)

            ' Resizes of the outer control and of the detail container both go to SizeChanged.
            AddHandler MyControl.PanelDetalleContenedor.Resize, AddressOf SizeChanged
            AddHandler MyControl.Resize, AddressOf SizeChanged

        End Sub


        ''' <summary>
        ''' Raises change notifications for AltoPanelDetalle and TamañoPanelDetalleEnDiseño so the
        ''' designer marks them changed, storing the container's current size between the latter's
        ''' notifications. It then resets the splitter's MinSize to 0.
        ''' </summary>
        Private Sub SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim oProperty As PropertyDescriptor
            oProperty = TypeDescriptor.GetProperties(Me.Component)("AltoPanelDetalle")
            ' Alert the component it's about change  
            RaiseComponentChanging(oProperty)
            ' Alert the component it's been changed  
            RaiseComponentChanged(oProperty, Nothing, Nothing)

            oProperty = TypeDescriptor.GetProperties(Me.Component)("TamañoPanelDetalleEnDiseño")
            ' Alert the component it's about change  
            RaiseComponentChanging(oProperty)

            ' The size is stored between the Changing and Changed calls, so the designer records
            ' it as part of that property change.
            MyControl.TamañoPanelDetalleEnDiseño = MyControl.PanelDetalleContenedor.Size

            ' Alert the component it's been changed  
            RaiseComponentChanged(oProperty, Nothing, Nothing)

            MyControl.splDetalle.MinSize = 0
        End Sub

    Protected Overrides Function GetHitTest(ByVal point As Point) As Boolean
            ' The hit-test point arrives in screen coordinates and is converted to client
            ' coordinates before it is compared with the child bounds.
            Dim pt As Point = MyControl.PointToClient(point)

            ' True hands the mouse to the control at design time, so the splitter can be dragged;
            ' anywhere else the designer keeps the click for selecting and moving the control.
            If MyControl.splDetalle.Bounds.Contains(pt) Then
                Return True
            End If
        If MyControl.pnBotones.Bounds.Contains(pt) Then
            Return True
        End If

        If MyControl.pnDetalle.Bounds.Contains(pt) Then
            Return True
        End If

        If MyControl.pnNavegacion.Bounds.Contains(pt) Then
            Return True
        End If

        Return False
    End Function

        Private Function DesignerHost() As IDesignerHost
            ' Nothing is returned when no designer host is available, and the verb handlers then
            ' do nothing.
            Return CType(GetService(GetType(IDesignerHost)), IDesignerHost)
        End Function

        Private Sub OnDock(ByVal sender As Object, ByVal eevent As EventArgs)
            Dim member As MemberDescriptor
            member = TypeDescriptor.GetProperties(Component)("Dock")
            If DesignerHost() IsNot Nothing Then
                Dim transaction As DesignerTransaction = Nothing
                Try
                    Try
                        ' Opening the transaction before the change makes the dock toggle a single
                        ' undo step.
                        transaction = DesignerHost.CreateTransaction("Dock")
                        RaiseComponentChanging(member)
                    Catch ex As CheckoutException
                        ' A cancelled checkout drops the toggle silently, and any other checkout
                        ' failure is rethrown; the Finally still commits whatever transaction was
                        ' opened.
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    ' Any dock style other than Fill becomes Fill, and Fill becomes None, so a
                    ' control docked Top turns Fill on the first call and None on the second.
                    If MyControl.Dock <> DockStyle.Fill Then
                        MyControl.Dock = DockStyle.Fill
                    Else
                        MyControl.Dock = DockStyle.None
                    End If

                    RaiseComponentChanged(member, Nothing, Nothing)
                Finally
                    If transaction IsNot Nothing Then
                        transaction.Commit()
                    End If
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Each of the three display handlers only chooses the ModoDeVisualizacion value passed to
        ''' CambioVisualizacion.
        ''' </summary>
        Private Sub VisualizacionRejDet(ByVal sender As Object, ByVal eevent As EventArgs)

            CambioVisualizacion(RejillaGrupo.ModoDeVisualizacion.RejillaDetalle)

        End Sub

        Private Sub VisualizacionSoloRej(ByVal sender As Object, ByVal eevent As EventArgs)

            CambioVisualizacion(RejillaGrupo.ModoDeVisualizacion.SoloRejilla)

        End Sub

        Private Sub VisualizacionSoloDet(ByVal sender As Object, ByVal eevent As EventArgs)

            CambioVisualizacion(RejillaGrupo.ModoDeVisualizacion.SoloDetalle)

        End Sub

        Private Sub CambioVisualizacion(ByVal modo As RejillaGrupo.ModoDeVisualizacion)
            Dim member As MemberDescriptor
            member = TypeDescriptor.GetProperties(Component)("ModoVisualizacion")
            If DesignerHost() IsNot Nothing Then
                Dim transaction As DesignerTransaction = Nothing
                Try
                    Try
                        transaction = DesignerHost.CreateTransaction("ModoVisualizacion")
                        RaiseComponentChanging(member)
                    Catch ex As CheckoutException
                        If ex Is CheckoutException.Canceled Then
                            Return
                        End If
                        Throw
                    End Try

                    MyControl.ModoVisualizacion = modo
                    ' The layout is refreshed explicitly after the property is set, before the
                    ' Changed notification is raised.
                    MyControl.ActualizarModoVisualizacion()

                    RaiseComponentChanged(member, Nothing, Nothing)
                Finally
                    If transaction IsNot Nothing Then
                        transaction.Commit()
                    End If
                End Try
            End If
        End Sub


    End Class
End Namespace
