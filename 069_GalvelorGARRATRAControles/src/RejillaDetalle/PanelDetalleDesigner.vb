' Design-time support for PanelDetalle: once Initialize has stored the panel, the designer keeps
' it as a container for child controls, fixes it in place and hides its layout properties.
' AssociatedComponents reads the stored panel, so Initialize has to run first.
Option Strict On

Imports System.Windows.Forms.Design

Namespace RejillaDetalle
    Public Class PanelDetalleDesigner
        Inherits System.Windows.Forms.Design.ParentControlDesigner

        Private mPanelDetalle As PanelDetalle

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides ReadOnly Property SelectionRules() As System.Windows.Forms.Design.SelectionRules
            Get
                ' Locked with Visible shows the panel as selected but gives it no move or resize
                ' grab handles.
                Return SelectionRules.Locked Or SelectionRules.Visible
            End Get
        End Property

        Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
            Get
                ' The panel's child controls are offered as associated components, so copying the
                ' panel brings them along.
                Return mPanelDetalle.Controls
            End Get
        End Property

        Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
            MyBase.Initialize(component)

            If component Is Nothing Then
                Throw New System.ArgumentNullException("component")
            End If

            If TypeOf component Is PanelDetalle = False Then
                Throw New System.ArgumentException(String.Empty)
            End If

            mPanelDetalle = CType(component, PanelDetalle)

        End Sub

        Protected Overrides Sub PostFilterProperties(ByVal properties As System.Collections.IDictionary)
            MyBase.PostFilterProperties(properties)

            ' Each listed property is taken out after the base filtering, and only if the
            ' dictionary holds it.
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
