' Form for the web-submission step of the send-file process. The constructor stores the submission
' data and sets the icon and texts; Load then shows the destination file path. The buttons close
' the form with a DialogResult the caller acts on: OK when the files were sent, Retry when the
' user wants to send by mail, No to go back, and Cancel to abort. FormClosing asks for
' confirmation only when the result is Cancel.
Imports Galvelor.GARRATRA.Controles.GestorMensajes

Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports System.Configuration

Public Class frmEnvioWeb

    ''' <summary>
    ''' Submission data given by the caller. Load reads its destination path from here, and the web
    ''' button reads its certificate type.
    ''' </summary>
    Private _datosEnvio As clsDatosEnvio

    Sub New(ByVal datosEnvio As clsDatosEnvio)
        ' Llamada requerida por el diseñador.
        Me.InitializeComponent()

        _datosEnvio = datosEnvio

        ' Runs after InitializeComponent so the controls exist before their icon and texts are
        ' set.
        Me.Inicializar()
    End Sub

    Private Sub Inicializar()
        ' The icon follows the questionnaire type held globally: CBA gets its own icon, and every
        ' other code gets the CBT one.
        If clsDatosGlobales.IdCuest.COD_TIPO_CUESTIONARIO = "CBA" Then
            Me.Icon = My.Resources.Resources.CBA
        Else
            Me.Icon = My.Resources.Resources.CBT
        End If

        Me.Text = My.Resources.Textos.frmEnvioWeb_Text
        Me.lblDescripcionTipoEnvio.Text = My.Resources.Textos.frmEnvioWeb_lblDescripcionTipoEnvio_Text
        Me.btnAbrirWeb.Text = My.Resources.Textos.frmEnvioWeb_btnAbrirWeb_Text
        Me.lblConsultaManualITW.Text = My.Resources.Textos.frmEnvioWeb_lblConsultaManualITW_Text
        Me.linkConsultaManualITW.Text = My.Resources.Textos.frmEnvioWeb_linkConsultaManualITW_Text

        Me.btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
        Me.btnAnterior.Text = My.Resources.Textos.btnAnterior_Text
        Me.btnFinalizar.Text = My.Resources.Textos.btnFinalizar_Text
    End Sub

    Private Function CompruebaCerrar() As Boolean
        ' Only a Cancel result needs confirmation, so OK, Retry and No close without asking.
        Select Case Me.DialogResult
            Case System.Windows.Forms.DialogResult.Cancel
                ' Answering Cancel to the question keeps the form open; any other answer lets it
                ' close.
                If (Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioWeb_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Cancel) Then
                    Return False
                Else
                    Return True
                End If

            Case Else
                Return True

        End Select
    End Function

    Private Sub frmEnvioWeb_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Setting e.Cancel vetoes the close. If the check throws, the error is shown and the
            ' close goes ahead, because e.Cancel was never set.
            If (Not Me.CompruebaCerrar()) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
        End Try

    End Sub

    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        ' Yes means the files were already sent, giving OK. Otherwise a second question offers
        ' mail, giving Retry on yes; on no, the form stays open with no result set.
        If (Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioWeb_FicherosEnviadosCyrania, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Yes, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Yes) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            If (Mensaje.MostrarPregunta(My.Resources.Missatges.frmEnvioWeb_DeseaEnviarMail, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Yes, False, Me) = Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.Respuesta.Yes) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Retry
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        ' No tells the caller to return to the previous step rather than abort.
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub frmEnvioWeb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.txtFicheroWeb.Text = _datosEnvio.rutaFicheroWebDestino

    End Sub

    Private Sub linkConsultaManualITW_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkConsultaManualITW.LinkClicked
        ' The help document's location comes from the AyudaITW app setting.
        clsAbrirDocumento.Abrir(ConfigurationManager.AppSettings("AyudaITW"))
    End Sub

    Private Sub btnAbrirWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbrirWeb.Click
        Dim UrlITW As String = ConfigurationManager.AppSettings("UrlITW")
        Dim appUsuario As String
        ' A legal-person certificate uses the AppPersonaJuridica setting and every other type uses
        ' AppPersonaFisica. The chosen value is appended to UrlITW as the procesoE query
        ' parameter.
        If Me._datosEnvio.tipoCertificado = clsDatosEnvio.eTipoCertificado.PersonaJuridica Then
            appUsuario = ConfigurationManager.AppSettings("AppPersonaJuridica")
        Else
            appUsuario = ConfigurationManager.AppSettings("AppPersonaFisica")
        End If

        clsAbrirDocumento.Abrir(UrlITW + "?procesoE=" + appUsuario)
    End Sub
End Class
