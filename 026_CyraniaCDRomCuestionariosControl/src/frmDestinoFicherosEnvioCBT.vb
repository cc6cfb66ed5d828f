' Shows one step of the send process, where the user picks the quarter to send and a destination
' folder, then generates the send files and records the outcome in the shared clsDatosEnvio
' object. The constructor clamps the quarter limit and fills the controls while
' `_cargandoControles` keeps the radio handlers quiet. Load then applies the default quarter.
' "Siguiente" validates the folder, runs the generation engine and closes with Yes. Cancel closes
' only after the user confirms in FormClosing.
Option Explicit On
Option Infer Off
Option Strict On

Imports Galvelor.GARRATRA.Controles

Public Class frmDestinoFicherosEnvioCBT
    ''' <summary>
    ''' Object supplied by the caller; this form writes trimestreSeleccionado, directorioDestino and
    ''' the DAT/ATT/ZIP paths and flags into it, so the caller reads the results from it after the
    ''' dialog closes.
    ''' </summary>
    Private _datosEnvio As clsDatosEnvio
    ''' <summary>
    ''' Always between 1 and 4; it decides which quarter radio starts checked and which ones can be
    ''' chosen.
    ''' </summary>
    Private _trimestreMaximo As Integer
    ''' <summary>
    ''' True only during Inicializa, so that setting Checked there does not refresh the summary or
    ''' overwrite trimestreSeleccionado through the CheckedChanged handlers.
    ''' </summary>
    Private _cargandoControles As Boolean = False

#Region " Constructores "
    Public Sub New(ByVal datosEnvio As clsDatosEnvio)
        InitializeComponent()
        _datosEnvio = datosEnvio
        ' Must be computed before Inicializa, which reads it to check and enable the radio
        ' buttons.
        _trimestreMaximo = CalculaTrimestreMaximo(Negocio.clsDatosGlobales.TrimestreMaximoEnvio)
        Inicializa()
    End Sub
#End Region

#Region " Métodos Privados "
    Private Sub Inicializa()
        _cargandoControles = True

        lblDirectorioDestino.Text = My.Resources.Textos.frmDestinoFicherosEnvio_lblDirectorioDestino_Text
        lblSeleccioneTrimestre.Text = My.Resources.Textos.frmDestinoFicherosEnvio_lblSeleccioneTrimestre_Text
        btnCancelar.Text = My.Resources.Textos.btnCancelar_Text
        btnSiguiente.Text = My.Resources.Textos.btnSiguiente_Text

        ' The summary control is prepared with the questionnaire id here, but it shows no quarter
        ' until Load calls MuestraResultadoTrimestre.
        UsrResumenDepuracion.Inicializa(_datosEnvio.idCuest)

        rb1.Text = My.Resources.Textos.frmDestinoFicherosEnvio_rb1_Text
        rb2.Text = My.Resources.Textos.frmDestinoFicherosEnvio_rb2_Text
        rb3.Text = My.Resources.Textos.frmDestinoFicherosEnvio_rb3_Text
        rb4.Text = My.Resources.Textos.frmDestinoFicherosEnvio_rb4_Text

        'Establece el trimestre encuestado
        rb1.Checked = (_trimestreMaximo = 1)
        rb2.Checked = (_trimestreMaximo = 2)
        rb3.Checked = (_trimestreMaximo = 3)
        rb4.Checked = (_trimestreMaximo = 4)

        'Deshabilita controles
        rb1.Enabled = (_trimestreMaximo >= 1)
        ' Quarters above the limit are disabled. For example, with a limit of 2, rb1 and rb2 are
        ' enabled with rb2 checked, and rb3 and rb4 are disabled.
        rb2.Enabled = (_trimestreMaximo >= 2)
        rb3.Enabled = (_trimestreMaximo >= 3)
        rb4.Enabled = (_trimestreMaximo >= 4)

        'Inicializamos el directorio destino
        txtDirectorioDestino.Text = _datosEnvio.directorioDestino

        ' Any CheckedChanged events raised above were ignored, so Load is what applies the default
        ' quarter to the summary and to _datosEnvio.
        _cargandoControles = False
    End Sub

    ''' <summary>
    ''' Clamps into 1..4: 0 or a negative value gives 1, 7 gives 4, and 3 stays 3.
    ''' </summary>
    Private Function CalculaTrimestreMaximo(ByVal trimestre As Integer) As Integer
        If trimestre < 1 Then
            Return 1
        ElseIf trimestre > 4 Then
            Return 4
        Else
            Return trimestre
        End If
    End Function

    Private Sub BuscarDirectorio()
        dlgFolder.Description = My.Resources.Textos.frmDestinoFicherosEnvio_dlgFolder_Description

        ' Only an OK answer replaces the text; cancelling the folder dialog keeps whatever was
        ' typed before.
        If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtDirectorioDestino.Text = dlgFolder.SelectedPath
        End If

        dlgFolder.Dispose()
    End Sub

    ''' <summary>
    ''' Returns False only when the form is closing with a Cancel result and the user answers No;
    ''' every other result, such as Yes after generation, closes without asking.
    ''' </summary>
    Private Function CompruebaCerrar() As Boolean
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            If GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmDestinoFicherosEnvio_CancelarProcesoEnvio, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me) = GestorMensajes.Mensaje.Respuesta.No Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs three checks in order (empty, root of C, folder exists) and shows a specific warning
    ''' for the first one that fails.
    ''' </summary>
    Private Function ValidarDirectorioDestino(ByVal directorioDestino As String) As Boolean
        Dim MsgBox_Caption As String

        MsgBox_Caption = My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio

        ' Upper-casing and appending a backslash change only this copy, so "c:" and "C:\"
        ' are both rejected as the root of drive C. The existence check and the text stored later
        ' use the user's unchanged input.
        Dim raiz As String = directorioDestino.ToUpper
        If String.IsNullOrEmpty(directorioDestino) Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.DirectorioNoEspecificado, MsgBox_Caption, Me)
            Return False
        End If
        If raiz.EndsWith("\") = False Then
            raiz &= "\"
        End If
        ' Only the bare root of C is refused. "C:\Envios" or "D:\" pass this check and go on to
        ' the existence test.
        If raiz = "C:\" Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.NoEsPosibleUnidadC, MsgBox_Caption, Me)
            Return False
        End If
        ' The existence test uses the text exactly as typed, not the upper-cased copy with the
        ' added backslash.
        If My.Computer.FileSystem.DirectoryExists(directorioDestino) = False Then
            GestorMensajes.Mensaje.MostrarExclamacion(My.Resources.Missatges.UnidadDirectorioNoExiste, MsgBox_Caption, Me)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the engine finishes without an exception; on False the caller keeps
    ''' the dialog open so the user can retry or cancel.
    ''' </summary>
    Private Function GenerarFicherosEnvio() As Boolean
        Dim idFicheroDat As String = String.Empty
        Dim rutaDatOrigen As String = String.Empty
        Dim idFicheroAtt As String = String.Empty
        Dim rutaAttOrigen As String = String.Empty
        Dim rutaZipOrigen As String = String.Empty

        Try
            'Comprobamos que el usuario quiera continuar con la generación de los ficheros de envío
            'en esta versión se elimina la pregunta y se muestra, únicamente, cuando no han tenido datos en el trimestre, por lo cual, damos opción a que
            'vuelva atrás o continúe con la generación y el envío 
            If UsrResumenDepuracion.EsDepurado = False Then
                ' Shown only when the summary reports the quarter as not processed; cancelling it
                ' stops before any file is generated.
                Dim frmTrimestre As New frmTrimestreSinDatos
                frmTrimestre.NumeroTrimestre = _datosEnvio.trimestreSeleccionado
                If frmTrimestre.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return False
            End If

            'Invocamos el motor de generación
            Negocio.clsEnvio.GeneraFicheros(_datosEnvio.idCuest _
                                            , _datosEnvio.codigoAcceso _
                                            , _datosEnvio.trimestreSeleccionado _
                                            , _datosEnvio.envioDesdeDepuracion _
                                            , _datosEnvio.documentosCuestionario _
                                            , idFicheroDat _
                                            , rutaDatOrigen _
                                            , idFicheroAtt _
                                            , rutaAttOrigen _
                                            )

            'Si se ha generado el fichero de documentos, debemos montar el fichero ZIP para poder enviar el fichero DAT y el ATT en un solo fichero
            _datosEnvio.rutaDatOrigen = rutaDatOrigen
            ' Whether the ATT file exists on disk decides if a ZIP is built. When it is absent,
            ' every ATT and ZIP field is reset, so values from an earlier attempt on the same
            ' object cannot remain.
            If IO.File.Exists(rutaAttOrigen) Then
                _datosEnvio.tieneAtt = True
                _datosEnvio.rutaAttOrigen = rutaAttOrigen
                ' If the ZIP cannot be built, the DAT and ATT paths stay recorded and only the ZIP
                ' fields are cleared.
                If Negocio.clsEnvio.GeneraFicheroZIP(rutaDatOrigen, rutaAttOrigen, rutaZipOrigen) Then
                    _datosEnvio.rutaZipOrigen = rutaZipOrigen
                    _datosEnvio.tieneZip = True
                Else
                    _datosEnvio.rutaZipOrigen = String.Empty
                    _datosEnvio.tieneZip = False
                End If
            Else
                _datosEnvio.tieneAtt = False
                _datosEnvio.rutaAttOrigen = String.Empty
                _datosEnvio.rutaZipOrigen = String.Empty
                _datosEnvio.tieneZip = False
            End If

            Return True
        Catch ex As System.Exception
            ' Any failure from the engine or the ZIP step ends here: the message is shown in the
            ' error form and generation counts as failed.
            Dim fErr As New frmErrores(ex.Message, True)
            fErr.ShowDialog(Me)
            Return False
        End Try
    End Function
#End Region

#Region " Eventos "
    ''' <summary>
    ''' Setting e.Cancel keeps the dialog open when the user refuses to cancel. If the check itself
    ''' throws, the error is shown and the close goes ahead.
    ''' </summary>
    Private Sub frmDestinoFicherosEnvio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If CompruebaCerrar() = False Then
                e.Cancel = True
            End If
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the constructor, so the summary and trimestreSeleccionado start at the clamped
    ''' limit even though no radio handler reacted during Inicializa.
    ''' </summary>
    Private Sub frmDestinoFicherosEnvio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UsrResumenDepuracion.MuestraResultadoTrimestre(_trimestreMaximo)
        _datosEnvio.trimestreSeleccionado = _trimestreMaximo
    End Sub

    Private Sub txtDirectorioDestino_BotonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectorioDestino.BotonClick
        Try
            BuscarDirectorio()
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex.Message, ex, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' The Cancel result is what makes FormClosing ask for confirmation; answering No leaves
        ' the form open.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The directory is stored only after it passes validation, and the Yes result is set only
    ''' after generation succeeds, so FormClosing lets it close without a question.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        'Comprobamos que la ruta sea un directorio correcto
        If ValidarDirectorioDestino(txtDirectorioDestino.Text) = False Then
            txtDirectorioDestino.Focus()
            Return
        End If
        'Si el directorio es válido, informamos el datoEnvio de éste
        _datosEnvio.directorioDestino = txtDirectorioDestino.Text
        ' On failure the form stays open, but directorioDestino has already been saved in
        ' _datosEnvio.
        If GenerarFicherosEnvio() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler acts only for the button that becomes checked; the button losing its
    ''' check also raises the event but does nothing, so the summary refreshes once per change.
    ''' </summary>
    Private Sub rb1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb1.CheckedChanged
        If _cargandoControles = False Then
            If rb1.Checked Then
                UsrResumenDepuracion.MuestraResultadoTrimestre(1)
                _datosEnvio.trimestreSeleccionado = 1
            End If
        End If
    End Sub

    Private Sub rb2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb2.CheckedChanged
        If _cargandoControles = False Then
            If rb2.Checked Then
                UsrResumenDepuracion.MuestraResultadoTrimestre(2)
                _datosEnvio.trimestreSeleccionado = 2
            End If
        End If
    End Sub

    Private Sub rb3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb3.CheckedChanged
        If _cargandoControles = False Then
            If rb3.Checked Then
                UsrResumenDepuracion.MuestraResultadoTrimestre(3)
                _datosEnvio.trimestreSeleccionado = 3
            End If
        End If
    End Sub

    Private Sub rb4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb4.CheckedChanged
        If _cargandoControles = False Then
            If rb4.Checked Then
                UsrResumenDepuracion.MuestraResultadoTrimestre(4)
                _datosEnvio.trimestreSeleccionado = 4
            End If
        End If
    End Sub
#End Region

End Class
