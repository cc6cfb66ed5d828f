' Design-time support for PanelBotones: once Initialize has stored the panel, the designer treats
' it as a container for child controls, pins it in place and hides its layout properties.
' Initialize must run before AssociatedComponents is read, because that property reads the stored
' panel.
Option Strict On

Imports System.Windows.Forms.Design

Namespace RejillaDetalle
    Public Class PanelBotonesDesigner
        Inherits System.Windows.Forms.Design.ParentControlDesigner


        Private mPanelbotones As PanelBotones

        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' Locked together with Visible draws the selection frame but offers no move or resize
        ''' handles.
        ''' </summary>
        Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
            Get
                Return SelectionRules.Locked Or SelectionRules.Visible
            End Get
        End Property

        Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
            Get
                ' Returning the child controls makes designer actions on the panel, such as copy,
                ' carry its contents along.
                Return mPanelbotones.Controls
            End Get
        End Property

        Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
            MyBase.Initialize(component)

            If component Is Nothing Then
                Throw New System.ArgumentNullException("component")
            End If

            If TypeOf component Is PanelBotones = False Then
                Throw New System.ArgumentException(String.Empty)
            End If

            mPanelbotones = CType(component, PanelBotones)

        End Sub

        Protected Overrides Sub PostFilterProperties(ByVal properties As System.Collections.IDictionary)
            MyBase.PostFilterProperties(properties)

            ' These layout and state properties are removed after the base filtering; a name that
            ' is absent is simply skipped.
            Dim propiedades As String() = _
                New String() {"Dock", "Padding", "Anchor", "TabIndex", "TabStop", "Visible", "Enabled", "Location", "Size"}

            For Each propiedad As String In propiedades
                If properties.Contains(propiedad) Then
                    properties.Remove(propiedad)
                End If
            Next

        End Sub

    End Class
End Namespace
