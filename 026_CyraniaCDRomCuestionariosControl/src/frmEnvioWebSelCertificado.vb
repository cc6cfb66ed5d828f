' A Windows Forms dialog for the web-submission step. On load it checks whether the ITW service
' can be reached. If it can, the user uploads directly with Finalizar; if not, Siguiente records a
' certificate type and hands control back to the caller. Load also copies the zip or dat file into
' the destination folder, and the copied path in _datosEnvio is what the upload later reads. The
' upload runs on a BackgroundWorker, and the worker-side warnings re-enter the UI thread. The
' caller reads DialogResult: Yes is next, No is back or a failed copy, OK is uploaded, and Cancel
' is cancelled.
Imports System.ComponentModel
Imports System.Configuration
Imports System.IO
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio

Public Class frmEnvioWebSelCertificado
    ''' <summary>
    ''' Shared with the caller. rutaFicheroWebDestino is written during Load and read on the worker
    ''' thread, and tipoCertificado is written by Siguiente.
    ''' </summary>
    Private _datosEnvio As clsDatosEnvio
    Private envioITWServicio As Boolean
    ''' <summary>
    ''' Created on each Finalizar click. ComunicacionTerminada needs it non-null, which only holds
    ''' once btnFinalizar_Click has run.
    ''' </summary>
    Private frmEsperar As frmEsperarITWServicio
    ''' <summary>
    ''' Chosen in btnFinalizar_Click and passed to every ITW call the worker makes.
    ''' </summary>
    Private cert As System.Security.Cryptography.X509Certificates.X509Certificate2
    ''' <summary>
    ''' Written on the worker thread and read by EnvioCompletado on the UI thread after
    ''' RunWorkerCompleted.
    ''' </summary>
    Private envioITWFinalizadoCorrecto As Boolean = False

    Public Sub New(datosEnvio As clsDatosEnvio)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Añada cualquier inicialización después de la llamada a InitializeComponent().
        _datosEnvio = datosEnvio
        Inicializar()
    End Sub

    Private Sub Inicializar()
        ' Only the code "CBA" gets the CBA icon; any other questionnaire type shows CBT.
        If (clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA") Then
            Me.Icon = My.Resources.Resources.CBA
        Else
            Me.Icon = My.Resources.Resources.CBT
        End If
        Me.Text = My.Resources.Textos.frmEnvioWebSelCertificado_Text
        Me.lblDescripcionTipoCertificado.Text = My.Resources.Textos.frmEnvioWebSelCertificado_lblDescripcionTipoCertificado_Text
        Me.rbCertificadoPersonaJurifica.Text = My.Resources.Textos.frmEnvioWebSelCertificado_rbCertificadoPersonaJurifica_Text
        Me.rbCertificadoPersonaFisica.Text = My.Resources.Textos.frmEnvioWebSelCertificado_rbCertificadoPersonaFisica_Text
        Me.lblConsultaCerts.Text = My.Resources.Textos.frmEnvioWebSelCertificado_lblConsultaCerts_Text
        Me.linkConsultaCerts.Text = My.Resources.Textos.frmEnvioWebSelCertificado_linkConsultaCerts_Text
        Me.lblFalloComunicaciones.Text = My.Resources.Textos.frmEnvioWebSelCertificado_lblFalloComunicaciones

        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
        Me.btnAnterior.Text = My.Resources.Textos.btnAnterior_Text
        Me.btnSiguiente.Text = My.Resources.Textos.btnSiguiente_Text

    End Sub

    ''' <summary>
    ''' Only a Cancel result asks for confirmation, and answering No keeps the form open. OK, Yes
    ''' and No close without asking.
    ''' </summary>
    Private Function CompruebaCerrar() As Boolean

        Dim blnCerrar As Boolean

        Select Case Me.DialogResult
            Case Windows.Forms.DialogResult.Cancel
                If (GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioWeb_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = GestorMensajes.Mensaje.Respuesta.No) Then
                    blnCerrar = False
                Else
                    blnCerrar = True
                End If
            Case Else
                blnCerrar = True
        End Select

        CompruebaCerrar = blnCerrar

    End Function

    ''' <summary>
    ''' A Credito questionnaire, or an Adefas one with tieneZip, sends the zip; everything else
    ''' sends the dat. For example, Adefas without a zip copies rutaDatOrigen. The destination is
    ''' directorioDestino plus the source's file name, and that becomes rutaFicheroWebDestino on
    ''' success.
    ''' </summary>
    Private Function CopiarFicherosEnvio() As Boolean
        Dim strFicheroZip As String
        Dim strFicheroDat As String
        Dim directorioEnvioWebDestino As String

        directorioEnvioWebDestino = _datosEnvio.directorioDestino

        If (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.Credito OrElse (clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.Adefas AndAlso _datosEnvio.tieneZip)) Then
            strFicheroZip = IO.Path.Combine(directorioEnvioWebDestino, IO.Path.GetFileName(_datosEnvio.rutaZipOrigen))
            If (CopiarFicheros(_datosEnvio.rutaZipOrigen, strFicheroZip)) Then
                _datosEnvio.rutaFicheroWebDestino = strFicheroZip
                Return True
            Else
                Return False
            End If
        Else
            strFicheroDat = IO.Path.Combine(directorioEnvioWebDestino, IO.Path.GetFileName(_datosEnvio.rutaDatOrigen))
            If (CopiarFicheros(_datosEnvio.rutaDatOrigen, strFicheroDat)) Then
                _datosEnvio.rutaFicheroWebDestino = strFicheroDat
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Copies with overwrite and retries until it succeeds or the user answers No, which returns
    ''' False. When source and destination are the same path, nothing is copied and it returns True.
    ''' </summary>
    Private Function CopiarFicheros(ByVal rutaFicheroZip As String, ByVal rutaFicheroZipDestino As String) As Boolean

        Dim strError As String = String.Empty
        Dim strCaption As String = My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio

        Dim blnOK As Boolean

        ' The comparison ignores case through ToUpper, so C:\A\x.zip and c:\a\X.ZIP count as the
        ' same file and no copy is attempted.
        If rutaFicheroZip.ToUpper <> rutaFicheroZipDestino.ToUpper Then

            blnOK = False
            While Not blnOK
                Try
                    File.Copy(rutaFicheroZip, rutaFicheroZipDestino, True)
                    blnOK = True
                Catch ex As Exception
                    If (Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarPregunta(String.Format(My.Resources.Missatges.frmDestinoFicherosEnvio_ErrorCopiarFicheroDatos, rutaFicheroZip, rutaFicheroZipDestino) & vbCrLf & strError _
                                                                                   & vbCrLf & My.Resources.Missatges.frmDestinoFicherosEnvio_DeseaReintentar, strCaption, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.No) Then
                        Return False
                    End If
                End Try
            End While
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs on the worker thread. The steps are connect, check permission, read the file, then
    ''' upload, and each must succeed before the next. Every failure shows its warning through a
    ''' helper that marshals to the UI thread, then returns False.
    ''' </summary>
    Private Function RealizarEnvioITW() As Boolean
        ' These shared settings are assigned before any clsEnvioITW call that follows.
        clsEnvioITW.procPersonaJuridica = ConfigurationManager.AppSettings("AppPersonaJuridica")
        clsEnvioITW.procPersonaFisica = ConfigurationManager.AppSettings("AppPersonaFisica")
        Dim urlITW As String = ConfigurationManager.AppSettings("UrlITWConectar")
        Dim urlITWServicio As String = ConfigurationManager.AppSettings("UrlITWServicio")
        Dim esPersonaJuridica As Boolean = rbCertificadoPersonaJurifica.Checked
        Dim tienePermiso As Boolean

        If Not clsEnvioITW.ConectarITWCyrania(urlITW, cert) Then
            MostrarAvisoConexion()
            Return False
        End If
        ' A False return means the permission call itself failed. A successful call that leaves
        ' tienePermiso False gets the separate permissions warning below.
        If Not clsEnvioITW.TienePermisoUpload(urlITWServicio, cert, esPersonaJuridica, tienePermiso) Then
            MostrarAvisoComunicaciones()
            Return False
        End If
        If Not tienePermiso Then
            MostrarAvisoPermisos(esPersonaJuridica)
            Return False
        End If

        Dim nombreArchivo As String = Path.GetFileName(_datosEnvio.rutaFicheroWebDestino)
        Dim archivo As Byte()
        Try
            ' The whole file is loaded into memory for the upload. A read error shows the path and
            ' the exception message.
            archivo = File.ReadAllBytes(_datosEnvio.rutaFicheroWebDestino)
        Catch ex As Exception
            MostrarErrorLeyendoFichero(_datosEnvio.rutaFicheroWebDestino, ex.Message)
            Return False
        End Try

        If Not clsEnvioITW.SubirFichero(urlITWServicio, cert, nombreArchivo, archivo, esPersonaJuridica) Then
            MostrarAvisoComunicaciones()
            Return False
        End If

        Return True
    End Function

    Private Sub MostrarAvisoConexion()
        ' When called from the worker, it runs itself synchronously on the UI thread and returns.
        ' The wait form is closed and the buttons restored before the message appears.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() MostrarAvisoConexion()))
            Return
        End If
        ComunicacionTerminada()
        GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.frmEnvioWebSelCertificado_AvisoConexion, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
    End Sub

    Private Sub MostrarAvisoComunicaciones()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() MostrarAvisoComunicaciones()))
            Return
        End If
        ComunicacionTerminada()
        GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.frmEnvioWebSelCertificado_AvisoComunicaciones, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
    End Sub

    Private Sub MostrarAvisoPermisos(esPersonaJuridica As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() MostrarAvisoPermisos(esPersonaJuridica)))
            Return
        End If
        ComunicacionTerminada()
        ' The certificate-type wording is inserted into the resource format string as fixed text.
        GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.frmEnvioWebSelCertificado_AvisoPermisos, If(esPersonaJuridica, "persona jurídica/representante", "persona física")), My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
    End Sub

    Private Sub MostrarErrorLeyendoFichero(rutaFicheroWebDestino As String, descError As String)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() MostrarErrorLeyendoFichero(rutaFicheroWebDestino, descError)))
            Return
        End If
        ComunicacionTerminada()
        GestorMensajes.Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.frmEnvioWebSelCertificado_ErrorFicheroDatos, rutaFicheroWebDestino, descError), My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the worker finishes. It always closes the wait form, but only a
    ''' successful upload shows the receipt modally. Setting OK then lets the close skip the cancel
    ''' prompt.
    ''' </summary>
    Private Sub EnvioCompletado()
        ComunicacionTerminada()
        If Not envioITWFinalizadoCorrecto Then Return

        Dim frmAcuse As frmAcuseRecibo = New frmAcuseRecibo(_datosEnvio)
        frmAcuse.ShowDialog()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ComunicacionTerminada()
        ' This and the following line bring the dialog back after any outcome of the upload.
        frmEsperar.Close()
        pnlBotones.Visible = True
    End Sub
#Region "Botones"
    ''' <summary>
    ''' UrlITWAcceso decides the path. If it is reachable, Finalizar shows and Siguiente and the
    ''' failure label hide; otherwise the reverse.
    ''' </summary>
    Private Sub frmEnvioWebSelCertificado_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim urlITW As String = ConfigurationManager.AppSettings("UrlITWAcceso")
        envioITWServicio = clsEnvioITW.CompruebaAccesoCyrania(urlITW)
        lblFalloComunicaciones.Visible = Not envioITWServicio
        btnSiguiente.Visible = Not envioITWServicio
        btnFinalizar.Visible = envioITWServicio

        Try
            ' A failed copy closes with No, the same result as Anterior. An unexpected exception
            ' is shown before closing.
            If (Not CopiarFicherosEnvio()) Then
                Me.DialogResult = DialogResult.No
                Me.Close()
            End If
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            Me.Close()
        End Try
    End Sub

    Private Sub frmEnvioWebSelCertificado_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (Not CompruebaCerrar()) Then
                ' Setting Cancel keeps the dialog open when the user declines to cancel the
                ' process.
                e.Cancel = True
            End If
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAnterior_Click(sender As Object, e As EventArgs) Handles btnAnterior.Click
        ' No tells the caller to go back a step.
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnSiguiente_Click(sender As Object, e As EventArgs) Handles btnSiguiente.Click
        ' The selected radio button becomes the certificate type stored for the caller, which
        ' receives Yes.
        If (rbCertificadoPersonaJurifica.Checked) Then
            _datosEnvio.tipoCertificado = clsDatosEnvio.eTipoCertificado.PersonaJuridica
        Else
            _datosEnvio.tipoCertificado = clsDatosEnvio.eTipoCertificado.PersonaFisica
        End If
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnFinalizar_Click(sender As Object, e As EventArgs) Handles btnFinalizar.Click
        ' When no certificate is picked, the user is warned and the dialog stays as it was, so
        ' they can try again.
        cert = clsEnvioITW.SeleccionarCertificado("", "", My.Resources.Missatges.frmEnvioWebSelCertificado_SeleccioneCertificado, "", True, True)
        If cert Is Nothing Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.frmEnvioWebSelCertificado_NoHaSeleccionadoCert, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            Return
        End If

        ' Hiding the buttons stops a second click while the worker is busy; RunWorkerAsync throws
        ' if called again before it finishes.
        pnlBotones.Visible = False
        frmEsperar = New frmEsperarITWServicio
        frmEsperar.Show(Me)
        BackWorker.RunWorkerAsync()
    End Sub

    Private Sub BackWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackWorker.DoWork
        ' Off the UI thread, so any UI work inside RealizarEnvioITW goes through the marshalling
        ' helpers.
        envioITWFinalizadoCorrecto = RealizarEnvioITW()
    End Sub

    Private Sub BackWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackWorker.RunWorkerCompleted
        ' An exception escaping RealizarEnvioITW arrives here as e.Error. It marks the upload
        ' failed, restores the dialog and shows the error, with no receipt.
        If e.Error IsNot Nothing Then
            envioITWFinalizadoCorrecto = False
            ComunicacionTerminada()
            GestorMensajes.Mensaje.MostrarError(e.Error.Message, e.Error, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            Return
        End If
        EnvioCompletado()
    End Sub

#End Region

    Private Sub linkConsultaCerts_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkConsultaCerts.LinkClicked
        ' Opens the certificate help address taken from the configuration.
        clsAbrirDocumento.Abrir(ConfigurationManager.AppSettings("UrlITWAyudaCerts"))
    End Sub
End Class
