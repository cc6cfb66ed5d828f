' Modal dialog that asks the user for an existing folder to receive attachments. A caller can
' preset DirectorioDestino before showing the form, and Load copies it into the text box. The user
' may type a path or browse with the text box's button. Accepting validates the text, stores it
' back into the property and closes with OK, while cancelling closes with Cancel and leaves the
' property untouched. Exceptions raised from the button handlers are shown as error messages
' instead of propagating.
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles

Public Class frmDestinoAdjuntos

    Private _directorioDestino As String
    Public Property DirectorioDestino() As String
        Get
            Return _directorioDestino
        End Get
        Set(value As String)
            _directorioDestino = value
        End Set
    End Property

    ''' <summary>
    ''' Validation runs in order: empty text first, then existence of the directory. Either failure
    ''' shows a warning, returns focus to the box and exits without closing, so the dialog stays
    ''' open until valid input or cancel.
    ''' </summary>
    Private Sub Aceptar()

        Dim msgBoxCaption = My.Resources.Missatges.MsgBox_Caption_DestinoAdjuntos

        If Me.txtDirectorioDestino.Text = String.Empty Then

            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.DirectorioNoEspecificado, msgBoxCaption, Me)
            Me.txtDirectorioDestino.Focus()

            Return

        ElseIf Not System.IO.Directory.Exists(Me.txtDirectorioDestino.Text) Then

            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.UnidadDirectorioNoExiste, msgBoxCaption, Me)
            Me.txtDirectorioDestino.Focus()

            Return

        End If

        ' The property is written only after both checks pass, so it holds a folder that existed
        ' at the moment of acceptance.
        Me._directorioDestino = Me.txtDirectorioDestino.Text

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancelar()

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Inicializar()

        Me.Text = My.Resources.Textos.frmDestionAdjuntos_Text
        Me.lblInfo.Text = My.Resources.Textos.frmDestinoAdjuntos_lblInfo_Text
        ' Running this during Load lets a value assigned to DirectorioDestino before showing the
        ' form appear as the initial text.
        Me.txtDirectorioDestino.Text = _directorioDestino

    End Sub

    Private Sub BuscarDirectorio()

        Me.dlgFolder.Description = My.Resources.Textos.frmDestinoAdjuntos_dlgFolder_Description

        ' Only an OK result replaces the text, so cancelling the folder browser keeps whatever the
        ' user had typed.
        If Me.dlgFolder.ShowDialog(Me) = DialogResult.OK Then
            Me.txtDirectorioDestino.Text = Me.dlgFolder.SelectedPath
        End If

        Me.dlgFolder.Dispose()

    End Sub

#Region " Manejador de eventos - Formulario"

    Private Sub btnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles btnAceptar.Click

        Try
            Me.Aceptar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try

    End Sub
    Private Sub btnCancelar_Click(sender As Object, e As System.EventArgs) Handles btnCancelar.Click

        Try
            Me.Cancelar()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try

    End Sub

    Private Sub frmDestinoAdjuntos_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Me.Inicializar()

    End Sub

    Private Sub txtDirectorioDestino_BotonClick(sender As Object, e As System.EventArgs) Handles txtDirectorioDestino.BotonClick
        Try
            Me.BuscarDirectorio()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.ToString(), Me)
        End Try
    End Sub

#End Region

End Class
