Imports System.IO
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Negocio

Namespace Formularios.GestionFicheros

    ''' <summary>
    ''' Send wizard step 3 for the e-mail channel: copies the generated files to the destination
    ''' folder and helps the user send them by e-mail. Results follow the wizard: No goes back, OK
    ''' finishes once the user says the files were sent, Cancel aborts after confirmation.
    ''' </summary>
    Public Class frmEnvioCorreoElectronico

        ''' <summary>
        ''' Send data captured at construction; CopiarFicherosEnvio reads its source paths and
        ''' destination folder, and DameEnlaceCorreo reads the company and year codes.
        ''' </summary>
        Private _datosEnvio As clsDatosEnvio
        ''' <summary>
        ''' Full paths of the files in the destination folder, filled by CopiarFicherosEnvio on Load
        ''' and read by DameEnlaceCorreo to name the attachments.
        ''' </summary>
        Private _ficheros As New List(Of String)

        Public Sub New(ByVal datosEnvio As clsDatosEnvio)
            ' Llamada requerida por el diseñador.
            Me.InitializeComponent()

            _datosEnvio = datosEnvio

            Me.Inicializar()
        End Sub

        Private Sub Inicializar()
            ' Any questionnaire type other than "CBA" gets the CBT icon.
            If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
                Me.Icon = My.Resources.Resources.CBA
            Else
                Me.Icon = My.Resources.Resources.CBT
            End If

            Me.Text = My.Resources.Textos.frmEnvioCorreoElectronico_Text
            Me.lblDescripcionTipoEnvio.Text = My.Resources.Textos.frmEnvioCorreoElectronico_lblDescripcionTipoEnvio_Text
            Me.lblCorreo1.Text = My.Resources.Textos.frmEnvioCorreoElectronico_lblCorreo1_Text
            ' The resource text is a format string, and the recipient address fills its
            ' placeholder.
            Me.lblCorreo2.Text = String.Format(My.Resources.Textos.frmEnvioCorreoElectronico_lblCorreo2_Text, clsDatosGlobales.DireccionMailCenbalan)
            Me.lblCorreo3.Text = My.Resources.Textos.frmEnvioCorreoElectronico_lblCorreo3_Text
            Me.lblConstruirCorreo.Text = My.Resources.Textos.frmEnvioCorreoElectronico_lblConstruirCorreo_Text
            Me.btnConstruirCorreo.Text = My.Resources.Textos.frmEnvioCorreoElectronico_btnConstruirCorreo_Text
            Me.lblAbrirExplorador.Text = My.Resources.Textos.frmEnvioCorreoElectronico_lblAbrirExplorador_Text
            Me.btnAbrirExplorador.Text = My.Resources.Textos.frmEnvioCorreoElectronico_btnAbrirExplorador_Text

            Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
            Me.btnAnterior.Text = My.Resources.Textos.btnAnterior_Text
            Me.btnFinalizar.Text = My.Resources.Textos.btnFinalizar_Text
        End Sub

        ''' <summary>
        ''' Copies the data file and, when there is one, the attachments file to the destination
        ''' folder; the list keeps the copies, which are the files to attach to the e-mail.
        ''' </summary>
        Private Sub CopiarFicherosEnvio()
            ' Emptied first so that a second call does not list the same files twice.
            _ficheros.Clear()
            ' The data file is always sent; the attachments file is added only when tieneAtt is
            ' set.
            Dim origenes As New List(Of String) From {_datosEnvio.rutaDatOrigen}
            If _datosEnvio.tieneAtt Then origenes.Add(_datosEnvio.rutaAttOrigen)
            Dim tamano As Long = 0
            For Each origen As String In origenes
                ' The copy keeps the source file name, so an existing file of that name in the
                ' destination folder is overwritten.
                Dim destino As String = Path.Combine(_datosEnvio.directorioDestino, Path.GetFileName(origen))
                ' Source and destination are compared as full paths, ignoring case, because
                ' File.Copy throws when a file is copied onto itself.
                If Not String.Equals(Path.GetFullPath(origen), Path.GetFullPath(destino), StringComparison.OrdinalIgnoreCase) Then
                    File.Copy(origen, destino, True)
                End If
                ' The destination is listed even when no copy was made, because the source already
                ' sits there.
                _ficheros.Add(destino)
                ' The size is read from the copy, so a missing destination file throws here and
                ' the error reaches the Load handler.
                tamano += New FileInfo(destino).Length
            Next
            Me.txtFicheros.Text = String.Join(Environment.NewLine, _ficheros.ToArray())
            ' Bytes become megabytes rounded to two decimals, so 3,670,016 bytes shows as 3.5. The
            ' figure appears next to clsEnvio.MAX_TAM_CORREO_MB.
            Me.lblTamanoFicherosGenerados.Text = String.Format(My.Resources.Textos.frmEnvioCorreoElectronico_lblTamanoFicherosGenerados_Text, Math.Round(tamano / 1024.0 / 1024.0, 2), clsEnvio.MAX_TAM_CORREO_MB)
        End Sub

        ''' <summary>
        ''' The mailto link carries the address, subject and body; the user attaches the listed
        ''' files in the mail program.
        ''' </summary>
        Public Function DameEnlaceCorreo() As String
            ' The body names the files without their folders, and the folder is given separately.
            Dim nombres As New List(Of String)
            For Each fichero As String In _ficheros
                nombres.Add(Path.GetFileName(fichero))
            Next
            Dim asunto As String = String.Format(My.Resources.Missatges.frmEnvioCorreoElectronico_Mailto_Asunto, _datosEnvio.idCuest.COD_ID_EMPRESA, _datosEnvio.idCuest.COD_EJERCICIO)
            Dim cuerpo As String = String.Format(My.Resources.Missatges.frmEnvioCorreoElectronico_Mailto_Body, String.Join(", ", nombres.ToArray()), _datosEnvio.directorioDestino)
            ' Subject and body are percent-encoded so spaces, commas and line breaks survive in
            ' the link. The address is appended as it is. If _ficheros is empty, the file list in
            ' the body is an empty string.
            Return "mailto:" & clsDatosGlobales.DireccionMailCenbalan & "?subject=" & Uri.EscapeDataString(asunto) & "&body=" & Uri.EscapeDataString(cuerpo)
        End Function

        Private Sub frmEnvioCorreoElectronico_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
            ' A failed copy is only reported and the form stays usable. _ficheros then holds the
            ' files handled before the failure, and txtFicheros is not filled.
            Try
                CopiarFicherosEnvio()
            Catch ex As Exception
                Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            End Try
        End Sub

        ''' <summary>
        ''' OK from btnFinalizar and No from btnAnterior close without a question.
        ''' </summary>
        Private Sub frmEnvioCorreoElectronico_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' Only a Cancel result asks for confirmation; No keeps the form open.
            If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel AndAlso _
               Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioCorreoElectronico_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = Mensaje.Respuesta.No Then
                ' Cancelling the close leaves the user on this step.
                e.Cancel = True
            End If
        End Sub

        Private Sub btnConstruirCorreo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConstruirCorreo.Click
            Try
                ' Passes the mailto link to clsAbrirDocumento.Abrir. The user must still attach
                ' the files by hand.
                clsAbrirDocumento.Abrir(DameEnlaceCorreo())
            Catch ex As Exception
                Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            End Try
        End Sub

        Private Sub btnAbrirExplorador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrirExplorador.Click
            Try
                ' Opens the destination folder so the user can find the copies to attach.
                clsAbrirDocumento.Abrir(_datosEnvio.directorioDestino)
            Catch ex As Exception
                Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            End Try
        End Sub

        Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
            ' The question defaults to Si. Only a Si answer ends the wizard with OK; any other
            ' answer leaves the form open.
            If Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioCorreoElectronico_FicherosEnviadosCyrania, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End Sub

        Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
            ' Setting Cancel makes the FormClosing handler ask for confirmation before the form
            ' closes.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Sub

        Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
            ' No tells the caller to go back a step, and no confirmation is asked.
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Me.Close()
        End Sub

    End Class

End Namespace
