' A panel docked at the bottom that holds buttons. Each Boton added is set to AutoSize, and its
' MostrarTexto follows MostrarBotonesAmpliados. For every child control it hooks VisibleChanged
' when the control is added and unhooks it when the control is removed. Each visibility or padding
' change runs ActualizaVisibilidad, which sets the height to AlturaPorDefecto if any child is
' visible and to zero if none is. A derived panel changes that height by overriding
' AlturaPorDefecto.
Imports System.ComponentModel

Namespace RejillaDetalle
''' <summary>
''' Panel para contener botones. Permite ocultar la letra de los mismos.
''' </summary>
<Designer(GetType(PanelBotonesDesigner)), _
ToolboxItem(False), DesignTimeVisible(True)> _
Public Class PanelBotones
    Inherits System.Windows.Forms.Panel

#Region "#Contructores"
    Public Sub New()
        MyBase.New()
        Me.Name = "pnBotones"
        Me.Dock = DockStyle.Bottom
        Me.Padding = New Padding(8)
        ' AlturaPorDefecto is overridable, so a derived panel gets its own height here already: 24
        ' for PanelNavegacion, 41 for this class.
        Me.Height = AlturaPorDefecto()
        ' The field is set directly rather than through the property, so ActualizarBotonesTexto
        ' does not run while the panel still has no children.
        mMostrarBotonesAmpliados = True
    End Sub
#End Region

#Region "#Refresca el panel completamente cuando este es más pequeño de lo estipulado"
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' The whole client area is invalidated so the background is redrawn over its full size,
        ' not only the part a resize exposes.
        Me.Invalidate(Me.ClientRectangle)
    End Sub
#End Region

#Region "Métodos que son definidos en clases derivadas"
    Protected Overridable Function AlturaPorDefecto() As Integer
        Return 41
    End Function
#End Region

#Region "Se muestran los botones ampliados (por defecto)"
    Private mMostrarBotonesAmpliados As Boolean
    <DefaultValue(True)> _
    Friend Property MostrarBotonesAmpliados() As Boolean
        Get
            Return mMostrarBotonesAmpliados
        End Get
        Set(ByVal value As Boolean)
            mMostrarBotonesAmpliados = value
            ' The new value reaches the buttons already in the panel; buttons added later take it
            ' in PanelBotones_ControlAdded.
            ActualizarBotonesTexto()
        End Set
    End Property
#End Region

#Region "Propiedad Name"
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Name() As String
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property
#End Region

#Region "Se muestra o se oculta el texto de los botones y la letra"

    Private Sub ActualizarBotonesTexto()
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is Botones.Boton Then
                CType(ctl, Botones.Boton).MostrarTexto = MostrarBotonesAmpliados
            End If
        Next
    End Sub

#End Region

    'Establece el alto del panel a cero si todos los botones están a invisibles
    'y el tamaño por defecto si hay alguno visible
    Friend Sub ActualizaVisibilidad()
        ' The first visible child is enough to restore the default height. With no children, or
        ' all of them hidden, the loop ends and the panel collapses. For example, hiding the last
        ' visible button of three gives Height 0, and showing one again gives 41.
        For Each Ctrl As Control In Me.Controls
            If Ctrl.Visible Then
                If Me.Height <> Me.AlturaPorDefecto() Then
                    Me.Height = Me.AlturaPorDefecto
                End If
                Exit Sub
            End If
        Next
        Me.Height = 0
    End Sub

#Region "Activa los eventos. Se saltan los que sean de la clase base"
    Private Sub PanelBotones_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        Try
            ' The handler goes on every control, not only on Boton, so any visible child keeps the
            ' panel open.
            AddHandler e.Control.VisibleChanged, AddressOf Boton_VisibleChanged

            If TypeOf e.Control Is Botones.Boton Then
                With CType(e.Control, Botones.Boton)
                    ' Básico. Sin esto no funcionan bien las propiedades
                    ' que establecemos en el diseñador.
                    .AutoSize = True

                    .MostrarTexto = MostrarBotonesAmpliados
                End With
            End If
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region

#Region "Desactiva los eventos. Se saltan los que sean de la clase base"
    Private Sub PanelBotones_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
        Try
            ' Unhooking stops a removed control from resizing this panel when its visibility
            ' changes later.
            RemoveHandler e.Control.VisibleChanged, AddressOf Boton_VisibleChanged
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub
#End Region

    Private Sub Boton_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ActualizaVisibilidad()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    Private Sub PanelBotones_PaddingChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PaddingChanged
        ' Changing the padding also rechecks the height, so a collapsed panel stays at zero.
        Me.ActualizaVisibilidad()
    End Sub
End Class
End Namespace
