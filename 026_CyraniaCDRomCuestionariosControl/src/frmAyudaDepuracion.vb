' Shows a debugging-help text, chosen by the current questionnaire type, and lets the user print
' it as a PDF report. The constructor fills every caption from resources and picks the text before
' the form is shown. The print button passes the text box contents as a report parameter and
' generates the report in the questionnaire's data folder. It skips generation when that PDF file
' is locked, then opens the result. Errors are reported through the message manager.
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class frmAyudaDepuracion

#Region "Constructor"

    Public Sub New()

        InitializeComponent()
        ' Runs after InitializeComponent so the controls exist before their Text is set.
        Inicializa()

    End Sub

#End Region

#Region "Métodos privados"

    Private Sub Inicializa()

        'Titulo
        Me.Text = My.Resources.Textos.frmAyudaDepuracion_Text

        'Titulo
        Etiqueta1.Text = My.Resources.Textos.frmAyudaDepuracion_Etiqueta1_Text

        'Botones
        btnAceptar.Text = My.Resources.Textos.frmAyudaDepuracion_btnAceptar_Text
        btnImprimir.Text = My.Resources.Textos.frmAyudaDepuracion_btnImprimir_Text

        'Control en función del tipo
        If (clsDatosGlobales.TipoCuestionario = Enumeraciones.enumTipoCuestionario.CuestBasica) Then

            txtAyudaDepuracion.Text = My.Resources.Textos.frmAyudaDepuracion_txtAyudaDepuracion_Cba_Text

        Else

            txtAyudaDepuracion.Text = My.Resources.Textos.frmAyudaDepuracion_txtAyudaDepuracion_Cbt_Text

        End If

    End Sub

#End Region

#Region "Eventos"


    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            'Añadimos los parámetros del informe
            Dim htParametros As New Dictionary(Of String, String)

            ' The report receives whatever the text box holds at click time, under the key
            ' AYUDA_DEPURACION.
            htParametros.Add("AYUDA_DEPURACION", txtAyudaDepuracion.Text)

            'Generamos el informe en el estado correcto
            Dim strFicheroInforme As String = String.Empty
            Dim strDirTtmp As String = clsComunesAlviLia.ObtenerRutaDatos(clsDatosGlobales.IdCuest)

            ' When the PDF for this report type in that folder is locked, only an information
            ' message is shown and nothing is generated.
            If (clsInformes.FicheroInformeBloqueado(clsInformes.eTipoInforme.AyudaDepuracion, clsInformes.eFormatoInforme.Pdf, strDirTtmp)) Then
                Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.VisorPDFInformeBloqueado, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
            Else
                strFicheroInforme = clsInformes.GeneraInforme(clsInformes.eTipoInforme.AyudaDepuracion, clsInformes.eFormatoInforme.Pdf, clsDatosGlobales.IdCuest, strDirTtmp, htParametros)

                'Mostramos el informe generado
                Me.Cursor = Cursors.Default
                If (strFicheroInforme <> String.Empty) Then
                    ' Caught here so a failure to open the PDF gets the viewer-missing message
                    ' instead of the generic error handler below.
                    Try
                        clsAbrirDocumento.Abrir(strFicheroInforme.ToString())
                    Catch ex As Exception
                        Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.VisorPDFInexistente, ex, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
                    End Try
                End If
            End If

        Catch ex As ApplicationException
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)
        Catch ex As Exception
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region
End Class
