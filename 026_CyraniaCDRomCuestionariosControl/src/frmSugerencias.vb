' Loads the stored suggestions text for one questionnaire instance, lets the user edit and save
' it, and can print it as a PDF report. The constructor stores the instance identifier used by the
' load, save and report calls. Load fills the text box and records a baseline copy of the text,
' which Accept replaces after saving. Closing compares the box against that baseline to decide
' whether to warn about unsaved edits.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.GARRATRA.Controles

Public Class frmSugerencias

    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' Baseline text from the last load or save; FormClosing compares the box against it to detect
    ''' unsaved changes.
    ''' </summary>
    Private _textoOriginal As String

    Public Sub New(ByVal idCuest As IDInstCuest)

        ' Llamada necesaria para diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Call Inicializar()
        ' Inicializar only sets captions, so storing the identifier after it is harmless; Load
        ' reads it later.
        Me._idCuest = idCuest
    End Sub

    Private Sub Inicializar()

        Me.Text = My.Resources.Textos.frmSugerencias_Text
        Me.Etiqueta1.Text = My.Resources.Textos.frmSugerencias_Etiqueta1_Text
        Me.lblInfo.Text = My.Resources.Textos.frmSugerencias_lblInfo_Text
        Me.btnAceptar.Text = My.Resources.Textos.frmSugerencias_btnAceptar_Text
        Me.btnCancelar.Text = My.Resources.Textos.frmSugerencias_btnCancelar_Text
        Me.btnImprimir.Text = My.Resources.Textos.frmSugerencias_btnImprimir_Text

    End Sub


    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click

        Dim strSugerencias As String = Me.txtSugerencias.Text
        Negocio.clsSugerencias.GuardarSugerencias(Me._idCuest, strSugerencias)
        ' Updating the baseline before Close makes FormClosing see no difference, so a saved form
        ' closes without asking.
        Me._textoOriginal = strSugerencias
        Me.Close()

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        Me.Close()

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Dim strFicheroInforme As String
        Dim strRutaDatos As String
        Dim dctParamsInf As New Dictionary(Of String, String)

        Try
            Me.Cursor = Cursors.WaitCursor

            'Salvamos el texto de sugerencias para poder utilizarlo antes de generar el fichero.
            dctParamsInf.Add("TEXTO_SUGERENCIAS", Me.txtSugerencias.Text)

            'Generamos el informe
            strRutaDatos = Negocio.clsComunesAlviLia.ObtenerRutaDatos(Me._idCuest)

            ' If the PDF for this data folder is locked, the user is told and printing stops;
            ' Finally still restores the cursor and focus.
            If Negocio.clsInformes.FicheroInformeBloqueado(Negocio.clsInformes.eTipoInforme.Sugerencias, Negocio.clsInformes.eFormatoInforme.Pdf, strRutaDatos) Then
                Call GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.VisorPDFInformeBloqueado, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
                Exit Sub
            End If

            strFicheroInforme = Negocio.clsInformes.GeneraInforme(Negocio.clsInformes.eTipoInforme.Sugerencias, Negocio.clsInformes.eFormatoInforme.Pdf, Me._idCuest, strRutaDatos, dctParamsInf)
            Me.Cursor = Cursors.Default

            'Vemos el fichero PDF
            If strFicheroInforme <> String.Empty Then
                Try
                    Call clsAbrirDocumento.Abrir(strFicheroInforme.ToString)
                Catch ex As Exception
                    Call GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.VisorPDFInexistente, ex, My.Resources.Missatges.MsgBox_Caption_ImprimirInforme, Me)
                End Try
            End If
        Catch exAp As ApplicationException
            ' Application exceptions are shown as a warning with their full text; any other
            ' exception is shown as an error.
            Call GestorMensajes.Mensaje.MostrarExclamacion(exAp.ToString, Me)
        Catch ex As Exception
            Call GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
            Me.txtSugerencias.Focus()
        End Try

    End Sub

    Private Sub frmSugerencias_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me._textoOriginal <> Me.txtSugerencias.Text Then
            ' A yes answer cancels the close and keeps the user editing; any other answer lets the
            ' form close and discards the edits.
            If GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.TextoSugerenciasModificado, My.Resources.Missatges.MsgBox_Caption_Sugerencias, Me) = GestorMensajes.Mensaje.Respuesta.Si Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub frmSugerencias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtSugerencias.Text = Negocio.clsSugerencias.DameSugerencias(Me._idCuest)
        Me._textoOriginal = Me.txtSugerencias.Text

        'Ponemos el "cursor" al principio para asegurarnos de que el texto se alinea a la izquierda.
        Me.txtSugerencias.SelectionStart = 0
        Me.txtSugerencias.SelectionLength = 0

    End Sub

End Class
