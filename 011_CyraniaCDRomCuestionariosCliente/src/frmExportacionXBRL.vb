' Lets the user choose a destination file and exports the current questionnaire's keys to it
' through clsExportacionXBRL. On load, captions are filled from resources. The text box's button
' opens a file dialog that fills in the path. Accept checks that a path was given, runs the export
' for the questionnaire id held in clsDatosGlobales, reports success and closes with OK. Errors
' from choosing or exporting are shown as error messages, and Cancel closes with Cancel.
Imports System.Windows.Forms
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmExportacionXBRL
#Region "Declaraciones"


#End Region

#Region "Funciones privadas"
    Private Sub Inicializar()
        Me.Text = My.Resources.Textos.frmExportacionXBRL_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmExportacionXBRL_Etiqueta1_Text
        Me.lblInfo1.Text = My.Resources.Textos.frmExportacionXBRL_lblInfo1_Text
        Me.btnAceptar.Text = My.Resources.Textos.btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
    End Sub

    ''' <summary>
    ''' The path is replaced only when the dialog returns OK, so cancelling keeps whatever was typed
    ''' before.
    ''' </summary>
    Private Sub EstablecerFichero()
        dlgFichero.Title = My.Resources.Textos.frmExportacionXBRL_dlgFichero_Title
        dlgFichero.Filter = My.Resources.Textos.frmExportacionXBRL_dlgFichero_Filter
        dlgFichero.DefaultExt = ".xbrl"
        If dlgFichero.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtFicheroDestino.Text = dlgFichero.FileName
        End If
    End Sub

    Private Function ValidarDatos() As Boolean
        Dim msgCaption As String = My.Resources.Missatges.MsgBox_Caption_ExportacionXBRL

        ' Only an empty path is rejected here; any other problem with the path surfaces later as
        ' an exception from the export, caught in btnAceptar_Click.
        If txtFicheroDestino.Text = String.Empty Then
            Mensaje.MostrarExclamacion(My.Resources.Missatges.frmExportacionXBRL_DebeEspecificarFichero, msgCaption, Me)
            Me.txtFicheroDestino.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The questionnaire exported is whichever id clsDatosGlobales holds at this moment, not one
    ''' passed into the form.
    ''' </summary>
    Private Sub ExportarDatos(ByVal ficheroDestino As String)
        Dim expXBRL As clsExportacionXBRL

        expXBRL = New clsExportacionXBRL(clsDatosGlobales.IdCuest)
        expXBRL.ExportarClavesCuestionario(ficheroDestino)
    End Sub
#End Region

#Region "Eventos"
    Private Sub frmExportacionXBRL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar()
    End Sub

    Private Sub txtFicheroDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFicheroDestino.BotonClick
        Try
            EstablecerFichero()

        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString, Me)
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Try
            Dim msgCaption As String = My.Resources.Missatges.MsgBox_Caption_ExportacionXBRL

            If ValidarDatos() Then
                ' If the export throws, the reset below is skipped and the Finally block restores
                ' the default cursor.
                Me.Cursor = Cursors.WaitCursor
                ExportarDatos(txtFicheroDestino.Text)
                Me.Cursor = Cursors.Default
                Mensaje.MostrarInformacion(My.Resources.Missatges.frmExportacionXBRL_ExportacionCorrecta, msgCaption, Me)
                ' Setting DialogResult lets a caller that opened the form modally tell a completed
                ' export (OK) from a cancel.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        Catch ex As Exception
            Mensaje.MostrarError(ex.ToString, Me)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
