Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.Collections

Namespace BarraNavegacion
    Public Class PanelBarraNavegacionDesigner

        Inherits ParentControlDesigner

        ''' <summary>
        ''' Set in Initialize after the type check. AssociatedComponents depends on it.
        ''' </summary>
        Private mPanelBarraNavegacion As PanelBarraNavegacion

        ''' <summary>
        ''' Permisos del componente visual dentro de su form .
        ''' Habilitamos el permiso de SelectionRole, necesario para el usuario del control
        ''' sea capaz de poder visualizarle y manipularlo (ver Temas connceptuales ocultos
        ''' en el manual del programador del SDK, al final de la pagina). 
        ''' por defecto Visual Studio oculta en tiempo de diseño todo lo 
        ''' que derive de Panel.
        ''' </summary>
        Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
            Get
                ' The panel can be selected and shown but cannot be moved or resized, since its
                ' item's layout places it.
                Return SelectionRules.Locked Or SelectionRules.Visible
            End Get
        End Property

        Public Overrides ReadOnly Property AssociatedComponents() As ICollection
            Get
                ' The panel's child controls go along with it in designer copy and delete
                ' operations.
                Return mPanelBarraNavegacion.Controls
            End Get
        End Property


        ''' <summary>
        ''' Inicialización del control.
        ''' </summary>
        Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
            MyBase.Initialize(component)

            ' The checks run after the base initialization, so a wrong component still reaches the
            ' base designer first.
            If component Is Nothing Then
                Throw New ArgumentNullException("component")
            End If
            If Not TypeOf component Is PanelBarraNavegacion Then
                Dim errorString As String = String.Empty
                Throw New ArgumentException(errorString)
            End If

            mPanelBarraNavegacion = CType(component, PanelBarraNavegacion)
        End Sub

        ''' <summary>
        ''' Sobreescribimos el filtro de propiedades post-windows designer.
        ''' </summary>
        Protected Overrides Sub PostFilterProperties(ByVal properties As IDictionary)
            ' Removal runs after the base filter, so base filtering cannot add these properties
            ' back.
            MyBase.PostFilterProperties(properties)

            ' Eliminamos de la sección "Diseño" las siguientes propiedades, pues aunque
            ' estén marcadas como Browsable false siguen siendo visibles.
            Dim propertiesToRemove As String() = New String() {"Dock", "DockPadding", "Anchor", "TabIndex", "TabStop", "Visible", "Enabled", "Location", "Size"}
            Dim s As String
            For Each s In propertiesToRemove
                If properties.Contains(s) Then
                    properties.Remove(s)
                End If
            Next
        End Sub

    End Class
End Namespace
