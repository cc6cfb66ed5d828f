' Second wizard step, where the user picks the encrypted file. Each button closes the dialog with
' a result that the caller's loop reads: Yes to go on (only once the path passes validation), No
' to go back, and Cancel to leave. The chosen path stays in txtFicheroCifrado, which the caller
' reads directly.
Imports System.IO
Imports Cyrania.CDRom.Comunes.Controles

Public Class frmSeleccionFichero
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        If VerificarFichero() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnSeleccionFichero_Click(sender As System.Object, e As System.EventArgs) Handles btnSeleccionFichero.Click
        ' The text box changes only on OK, so cancelling the picker keeps the earlier path.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFicheroCifrado.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Rejects an empty path and any path that File.Exists does not confirm, such as a folder or an
    ''' unreadable location, and moves focus back to the text box so the user can correct it.
    ''' </summary>
    Private Function VerificarFichero() As Boolean
        If txtFicheroCifrado.Text = String.Empty Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Informativo, "Debe introducir el fichero origen a descifrar", "Error")
            txtFicheroCifrado.Focus()
            Return False
        ElseIf Not System.IO.File.Exists(txtFicheroCifrado.Text) Then
            frmMensajeCYRANIA.Mostrar(frmMensajeCYRANIA.eTipoMensaje.Informativo, String.Format("El fichero origen especificado '{0}' no existe o no es accesible", txtFicheroCifrado.Text), "Error")
            txtFicheroCifrado.Focus()
            Return False
        End If

        Return True
    End Function
End Class
