' Extends LinkLabel so the parent form shows a wait cursor while link-click handlers run. Any
' exception they raise goes to GestorMensajes.Mensaje.MostrarError instead of propagating.
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace TextBoxes
    <ToolboxItem(True)> Public Class LinkEtiqueta
        Inherits LinkLabel

        Public Sub New()
        End Sub

        Protected Overrides Sub OnLinkClicked(ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            ' Without a parent form there is no cursor to change. The Finally block puts back the
            ' saved cursor even when a handler throws.
            Dim cursor As Cursor = Cursors.Default
            Dim frmPadre As Form = Util.DameParentForm(Me)
            If (frmPadre IsNot Nothing) Then
                cursor = frmPadre.Cursor
            End If
            Try
                If (frmPadre IsNot Nothing) Then
                    frmPadre.Cursor = Cursors.WaitCursor
                End If

                MyBase.OnLinkClicked(e)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(ex, Nothing)
            Finally
                If (frmPadre IsNot Nothing) Then
                    frmPadre.Cursor = cursor
                End If
            End Try
        End Sub
    End Class

End Namespace
