''' <summary>
''' Shows an error dialog, owned by the given window, whose text is a resource message followed by
''' the exception's message on a new line.
''' </summary>
Public Class clsMensajes

    Public Shared Sub MostrarMensajeError(ByVal ex As Exception, ByVal propietario As IWin32Window)

        Dim sMensaje As String = String.Concat(My.Resources.Missatges.MensajeError, vbCrLf, ex.Message)

        Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(sMensaje, ex, My.Resources.Missatges.TituloError, propietario)

    End Sub

End Class
