' Designer that lets a FilaGrupo host child controls on the design surface, keeping a typed
' reference to the component it was initialized with.
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom

Namespace RejillaDetalle
Public Class FilaGrupoDesigner
    Inherits System.Windows.Forms.Design.ParentControlDesigner

    Private mFilaGrupo As FilaGrupo

    ''' <summary>
    ''' Exposes the FilaGrupo's child controls as its associated components; mFilaGrupo is set only
    ''' in Initialize, so Initialize must run before this is read.
    ''' </summary>
    Public Overrides ReadOnly Property AssociatedComponents() As System.Collections.ICollection
        Get
            Return Me.mFilaGrupo.Controls
        End Get
    End Property

    Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
        MyBase.Initialize(component)
        If component Is Nothing Then
            Throw New ArgumentNullException("component")
        End If
        If Not TypeOf component Is FilaGrupo Then
            Throw New ArgumentException(String.Empty)
        End If
        Me.mFilaGrupo = CType(component, FilaGrupo)
    End Sub


End Class
End Namespace
