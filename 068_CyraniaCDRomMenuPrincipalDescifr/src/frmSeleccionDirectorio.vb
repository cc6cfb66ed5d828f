Imports Cyrania.CDRom.Comunes.Controles.frmMensajeCYRANIA
Imports Cyrania.CDRom.Comunes.Controles
Imports System.Windows.Forms
Imports System.IO

''' <summary>
''' Wizard step that returns OK once an existing destination folder is entered, No to go back a
''' step, and Cancel to abandon the wizard.
''' </summary>
Public Class frmSeleccionDirectorio

#Region " Botones "

    ''' <summary>
    ''' Evento click del boton Finalizar
    ''' </summary>
    ''' <param name="sender">El objeto sender y el evento del mismo</param>
    ''' <param name="e">Objeto EventArgs</param>
    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click

        ' The form stays open on a failed check, so the user can correct the folder.
        If VerificarDirectorio() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Evento click del boton Cancelar
    ''' </summary>
    ''' <param name="sender">El objeto sender y el evento del mismo</param>
    ''' <param name="e">Objeto EventArgs</param>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Evento click del boton Anterior
    ''' </summary>
    ''' <param name="sender">El objeto sender y el evento del mismo</param>
    ''' <param name="e">Objeto EventArgs</param>
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        ' No rather than Cancel, so the caller can tell going back a step from cancelling.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Evento click del boton Selección Fichero
    ''' </summary>
    ''' <param name="sender">El objeto sender y el evento del mismo</param>
    ''' <param name="e">Objeto EventArgs</param>
    Private Sub btnSeleccionFichero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleccionFichero.Click
        ' Only an accepted dialog changes the text, so cancelling keeps what was typed.
        If Me.FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtDirectorioDestino.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Verificar el formulario
    ''' </summary>
    ''' <returns>True o false</returns>
    Private Function VerificarDirectorio() As Boolean

        ' An empty entry gets its own message before the existence check.
        If Me.txtDirectorioDestino.Text = String.Empty Then
            frmMensajeCYRANIA.Mostrar(eTipoMensaje.Informacion, "Debe introducir el directorio destino para descifrar el fichero", "Error")
            ' Focus returns to the folder box so it can be corrected at once.
            Me.txtDirectorioDestino.Focus()

            Return False

        ElseIf Not Directory.Exists(Me.txtDirectorioDestino.Text) Then
            frmMensajeCYRANIA.Mostrar(eTipoMensaje.Informacion, String.Format("El directorio destino especificado '{0}' no existe o no es accesible", Me.txtDirectorioDestino.Text), "Error")
            Me.txtDirectorioDestino.Focus()

            Return False

        End If

        Return True

    End Function

#End Region

End Class
