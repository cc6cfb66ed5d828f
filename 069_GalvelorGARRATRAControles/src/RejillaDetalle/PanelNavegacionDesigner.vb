' Design-time support for PanelNavegacion: after Initialize stores the panel, the designer treats
' it as a container for child controls, keeps it from being moved or resized and hides its layout
' properties. AssociatedComponents depends on the stored panel, so it is only valid once
' Initialize has run.
Option Strict On

Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms


Namespace RejillaDetalle

    Public Class PanelNavegacionDesigner
        Inherits System.Windows.Forms.Design.ParentControlDesigner

        Private mPanelNavegacion As PanelNavegacion

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
            Get
                ' Visible draws the selection frame, while Locked withholds the handles that would
                ' let the panel be moved or resized.
                Return SelectionRules.Locked Or SelectionRules.Visible
            End Get
        End Property



        Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
            Get
                ' Exposing the child controls here lets operations on the panel, such as copy,
                ' include them.
                Return mPanelNavegacion.Controls
            End Get
        End Property

        Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
            MyBase.Initialize(component)

            If component Is Nothing Then
                Throw New System.ArgumentNullException("component")
            End If

            If TypeOf component Is PanelNavegacion = False Then
                Throw New System.ArgumentException(String.Empty)
            End If

            mPanelNavegacion = CType(component, PanelNavegacion)

        End Sub

        Protected Overrides Sub PostFilterProperties(ByVal properties As System.Collections.IDictionary)
            MyBase.PostFilterProperties(properties)

            ' Removing these names hides the layout and state properties; names missing from the
            ' dictionary are skipped.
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
