' Wraps a field editor (IEditorCamp) as an ItemBase; the editor can be swapped later, and swapping
' it raises no change notification.
Imports Galvelor.alviLia.Visor.Base

Public Class VisorCamp
    Inherits ItemBase

    Private _editorCamp As IEditorCamp

    Public Property EditorCamp() As IEditorCamp
        Get
            Return _editorCamp
        End Get
        Set(ByVal value As IEditorCamp)
            _editorCamp = value
        End Set
    End Property

    Public Sub New(ByVal editorCamp As IEditorCamp, ByVal parent As Object)
        MyBase.New(parent)
        _editorCamp = editorCamp
    End Sub

End Class
