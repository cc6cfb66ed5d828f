Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.XBRL.Negocio
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Comunes.Controles

Public Class frmPrincipal

    ''' <summary>
    ''' Starts False, so closing without opening the questionnaire never offers the submission file.
    ''' Set by HacerCuestionario and cleared when a file is generated or the working directory
    ''' changes.
    ''' </summary>
    Private _hacerEnvio As Boolean = False
    ''' <summary>
    ''' Makes FormClosing skip the exit confirmation and return Retry instead of OK.
    ''' </summary>
    Private _nuevaEmpresa As Boolean = False

#Region "Métodos de negocio"

    ' Método que abre el cuestionario.
    Private Sub HacerCuestionario()

        ' The handlers are attached before the Try and detached in the Finally, so the
        ' questionnaire's events reach this form only while it is open.
        Dim frmDepuracion As New frmDepuracion
        ' Creamos los EventHandlers
        AddHandler frmDepuracion.EvRealizarEnvio, AddressOf HacerEnvioBEEvento
        AddHandler frmDepuracion.EvMostrarAyuda, AddressOf HacerAyuda
        AddHandler frmDepuracion.EvNormasCumplimentacion, AddressOf HacerNormasCumplimentacion
        AddHandler frmDepuracion.EvTablaConversionCNAE09a25, AddressOf HacerTablaConversionTablaCNAE09a25
        AddHandler frmDepuracion.EvNotasExplicativasCNAE09, AddressOf HacerNotasExplicativasCNAE09
        AddHandler frmDepuracion.EvNotasExplicativasCNAE25, AddressOf HacerNotasExplicativasCNAE25
        AddHandler frmDepuracion.EvExportarXBRL, AddressOf HacerExportarXBRL
        AddHandler frmDepuracion.EvImportarXBRL, AddressOf HacerImportarXBRL
        AddHandler frmDepuracion.EvImportarDisquete, AddressOf HacerImportarDisquete
        AddHandler frmDepuracion.EvImportarD2, AddressOf HacerImportarD2

        Try

            frmDepuracion.InicializarDepuracion(clsDatosGlobales.IdCuest, False)

            ' The menu is hidden while the questionnaire is modal. The Finally shows it again even
            ' if InicializarDepuracion throws.
            Hide()

            frmDepuracion.ShowDialog(Me)

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Show()

            'Destruímos los EventHandlers
            RemoveHandler frmDepuracion.EvRealizarEnvio, AddressOf HacerEnvioBEEvento
            RemoveHandler frmDepuracion.EvMostrarAyuda, AddressOf HacerAyuda
            RemoveHandler frmDepuracion.EvNormasCumplimentacion, AddressOf HacerNormasCumplimentacion
            RemoveHandler frmDepuracion.EvTablaConversionCNAE09a25, AddressOf HacerTablaConversionTablaCNAE09a25
            RemoveHandler frmDepuracion.EvNotasExplicativasCNAE09, AddressOf HacerNotasExplicativasCNAE09
            RemoveHandler frmDepuracion.EvNotasExplicativasCNAE25, AddressOf HacerNotasExplicativasCNAE25
            RemoveHandler frmDepuracion.EvExportarXBRL, AddressOf HacerExportarXBRL
            RemoveHandler frmDepuracion.EvImportarXBRL, AddressOf HacerImportarXBRL
            RemoveHandler frmDepuracion.EvImportarDisquete, AddressOf HacerImportarDisquete
            RemoveHandler frmDepuracion.EvImportarD2, AddressOf HacerImportarD2
            frmDepuracion.Dispose()

            ' Recomputed each time the questionnaire closes, even after an error. Closing the menu
            ' will then offer to generate the submission file unless one was already generated
            ' this session.
            _hacerEnvio = Not clsDatosGlobales.GeneradoEnvio

        End Try

    End Sub

    ' Realiza el envío BE, desde la ventana de Depuración.
    Private Sub HacerEnvioBEEvento(documentos As clsDocumentosCuestionario)

        ' True marks the submission as launched from inside the questionnaire, passing its
        ' documents along.
        HacerEnvioBE(True, documentos)

    End Sub

    ' Método que genera el fichero de envío BE.
    Private Sub HacerEnvioBE(envioDesdeDepuracion As Boolean, documentos As clsDocumentosCuestionario)

        ' Comprobamos si se han grabado los datos del cuestionario:
        ' Se tiene que generar el envío, para que los datos grabados por el usuario no se pierdan.
        If Not clsConfigurador.DatosGrabados(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa) Then
            Mensaje.MostrarExclamacion(My.Resources.Missatges.frmPrincipal_NoDatosGuardados, My.Resources.Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
            ' Without saved data, no submission wizard is shown and the generated flags stay
            ' unchanged.
            Exit Sub
        End If

        Dim datosEnvio As New clsDatosEnvio
        datosEnvio.idCuest = clsDatosGlobales.IdCuest
        datosEnvio.codigoAcceso = clsDatosGlobales.CodigoAcceso
        datosEnvio.envioDesdeDepuracion = envioDesdeDepuracion
        ' Nothing when started from the menu or on exit. It is only filled when the questionnaire
        ' raises EvRealizarEnvio.
        datosEnvio.documentosCuestionario = documentos
        datosEnvio.directorioDestino = clsComunesAlviLia.ObtenerDirectorioEnvio

        Dim frmEnvio As New frmWizard
        frmEnvio.DatosEnvio = datosEnvio

        Dim r As DialogResult = frmEnvio.ShowDialog(Me)

        If r = DialogResult.OK Then

            ' This flag is read by HacerCuestionario when the questionnaire closes. Together with
            ' the next line, it stops the exit prompt from offering the file again.
            clsDatosGlobales.GeneradoEnvio = True     ' Indicamos que se ha generado el envío
            _hacerEnvio = False                       ' Ponemos la variable de control a false, para no hacer el envio automático al salir

        End If

    End Sub

    ' Método que muestra los cambios tutelados.
    Private Sub HacerCambiosTutelados(ByRef cambiadoDirTrabajo As Boolean)

        Dim frmCambios As New frmCambios(clsDatosGlobales.IdCuest)
        frmCambios.ShowDialog(Me)

        ' Read after the dialog closes. The key handler uses it to decide whether to restart
        ' company selection.
        cambiadoDirTrabajo = frmCambios.CambiadoDirectorioTrabajo

    End Sub

    ' Método que muestra un formulario con sugerencias.
    Private Sub HacerSugerencias()

        Dim frmSugerencias As New frmSugerencias(clsDatosGlobales.IdCuest)
        frmSugerencias.ShowDialog(Me)

    End Sub

    ' Método que realiza la ayuda.
    Private Sub HacerAyuda()

        Dim rutaFichero As String = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, "AyudaAnual.htm")

        If IO.File.Exists(rutaFichero) Then
            ' Unlike AbrirDocumentoPDF, a failure here is not caught. It propagates to the caller,
            ' and btnAyuda_Click then closes the menu.
            Galvelor.GARRATRA.Controles.clsAbrirDocumento.Abrir(rutaFichero)
        Else
            Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, rutaFichero), My.Resources.Missatges.MsgBox_Caption_Aviso, Me)
        End If

    End Sub

    ' Método que realiza normas de cumplimentación.
    Private Sub HacerNormasCumplimentacion()

        Dim rutaFichero As String
        Dim nombreFichero As String

        ' Any subtype other than Normal gets the reduced rules document.
        If clsDatosGlobales.SubTipoCuestionario = enumSubTipoCuestionario.Normal Then
            nombreFichero = "Normal.pdf"
        Else
            nombreFichero = "Reducido.pdf"
        End If

        rutaFichero = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, nombreFichero)
        AbrirDocumentoPDF(rutaFichero)


    End Sub

    ' Método que abre la tabla de correspondencia CNAE09 - CNAE25.
    Private Sub HacerTablaConversionTablaCNAE09a25()

        Dim rutaFichero As String = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, "Correspondencia_CNAE09_CNAE25_15012025.xlsx")
        ' This is an .xlsx file. It goes through the same path because it is opened with its
        ' associated application.
        AbrirDocumentoPDF(rutaFichero)

    End Sub

    ' Método que abre las notas explicativas de la CNAE09.
    Private Sub HacerNotasExplicativasCNAE09()

        Dim rutaFichero As String

        rutaFichero = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, "NotasExplicativas_CNAE_09.pdf")
        AbrirDocumentoPDF(rutaFichero)

    End Sub

    ' Método que abre las notas explicativas de la CNAE25.
    Private Sub HacerNotasExplicativasCNAE25()

        Dim rutaFichero As String

        rutaFichero = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, "notas_explicativas_CNAE_2025.pdf")
        AbrirDocumentoPDF(rutaFichero)

    End Sub

    ' Método que abre el documento indicado.
    Private Sub AbrirDocumentoPDF(rutaFichero As String)

        If IO.File.Exists(rutaFichero) Then
            Try
                Galvelor.GARRATRA.Controles.clsAbrirDocumento.Abrir(rutaFichero)
            Catch ex As Exception
                ' Any failure to open it is shown with the missing-viewer message, including
                ' for the .xlsx correspondence table.
                Mensaje.MostrarError(My.Resources.Missatges.VisorPDFInexistente, ex, My.Resources.Missatges.MsgBox_Caption_Aviso, Me)
            End Try
        Else
            Mensaje.MostrarExclamacion(String.Format(My.Resources.Missatges.FicheroNoEncontrado, rutaFichero), My.Resources.Missatges.MsgBox_Caption_Aviso, Me)
        End If

    End Sub
    ' Método que exporta a XBRL en la ventana de exportación.
    Private Sub HacerExportarXBRL()

        Dim frmExportacion As New frmExportacionXBRL()
        frmExportacion.ShowDialog(Me)

    End Sub

    ' Realiza la importación de XBRL, desde la ventana de Depuración.
    Private Sub HacerImportarXBRL(idCuest As IDInstCuest, ByRef importado As Boolean)

        Dim frmImportacion As New frmImportacionXBRL(idCuest, True)
        ' importado is True only when the dialog returns OK. Cancel or closing the window leaves
        ' it False.
        importado = (frmImportacion.ShowDialog(Me) = DialogResult.OK)

    End Sub

    ' Realiza la importación de Disquete, desde la ventana de Depuración.
    Private Sub HacerImportarDisquete(idCuest As IDInstCuest, mostrarPantallaInicial As Boolean, ByRef importado As Boolean)

        Dim frmImportacion As New frmImportacionDisquete(idCuest, False, True)
        ' importado is True only on DialogResult.OK.
        importado = (frmImportacion.ShowDialog(Me) = DialogResult.OK)

    End Sub

    ' Realiza la importación de D2, desde la ventana de Depuración.
    Private Sub HacerImportarD2(idCuest As IDInstCuest, ByRef importado As Boolean)

        Dim frmImportacion As New frmImportacionD2(idCuest, True)
        importado = (frmImportacion.ShowDialog(Me) = DialogResult.OK)

    End Sub


    ' Método que realiza la importación desde la ventana de importación.
    Private Sub HacerImportar()

        Dim frmImportaciones As New frmImportaciones(clsDatosGlobales.IdCuest)
        frmImportaciones.ShowDialog(Me)

    End Sub

    ' Método que realiza la impresión.
    Private Sub HacerImprimir()

        Dim frmImprimir As New frmImprimir(clsDatosGlobales.IdCuest)
        frmImprimir.ShowDialog(Me)

    End Sub

#End Region

    Private Sub HacerNuevaEmpresa()
        _nuevaEmpresa = True
        ' Closing runs FormClosing. That may still offer the submission file if _hacerEnvio is
        ' True.
        Me.Close()
    End Sub

#Region " Métodos Inicializar para el tratamiento del formulario "

    ' Inicializamos el formulario.
    Private Sub Inicializa()

        ' The company CIF in the title is also passed to the data-protection dialog through
        ' Me.Text.
        Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa
        btnCuestionario.Text = My.Resources.Textos.frmPrincipal_btnCuestionario_Text
        btnEnvioBE.Text = My.Resources.Textos.frmPrincipal_btnEnvioBE_Text
        btnSugerencias.Text = My.Resources.Textos.frmPrincipal_btnSugerencias_Text
        btnNuevaEmpresa.Text = My.Resources.Textos.frmPrincipal_btnNuevaEmpresa_Text
        btnImprimir.Text = My.Resources.Textos.frmPrincipal_btnImprimir_Text
        btnImportar.Text = My.Resources.Textos.frmPrincipal_btnImportar_Text
        btnAyuda.Text = My.Resources.Textos.frmPrincipal_btnAyuda_Text
        btnSalir.Text = My.Resources.Textos.frmPrincipal_btnSalir_Text

        ' Only Boton controls inside TableLayoutPanel1 are recoloured. A button placed elsewhere
        ' keeps its designer colours.
        For Each c As Control In TableLayoutPanel1.Controls
            If TypeOf c Is Galvelor.GARRATRA.Controles.Botones.Boton Then
                Dim b As Galvelor.GARRATRA.Controles.Botones.Boton = CType(c, Galvelor.GARRATRA.Controles.Botones.Boton)

                b.ColorFondo = Color.FromArgb(231, 239, 231)
                b.ColorFondoFin = b.ColorFondo

                b.ColorBorde = b.ColorFondo

            End If
        Next

        ' Ayudas con tooltip
        btnCuestionario.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnCuestionario_Tooltip
        btnEnvioBE.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnEnvioBE_Tooltip
        btnSugerencias.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnSugerencias_Tooltip
        btnNuevaEmpresa.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnNuevaEmpresa_Tooltip

        btnImprimir.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnImprimir_Tooltip
        btnImportar.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnImportar_Tooltip
        btnAyuda.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnAyuda_Tooltip
        btnSalir.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnSalir_Tooltip


    End Sub

#End Region

#Region " Métodos Form "

    ' Gestiona los cuadros de diálogo que se muestran al intentar cerrar el formulario
    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles Me.FormClosing

        Dim cerrar As Boolean = True

        ' Según el valor de _hacerEnvio haremos el envío o no

        ' Si _hacerEnvio = true --> Comprobar si se han grabado los datos del cuestionario:
        ' Se tiene que generar el envío, para que los datos grabados por el usuario no se pierdan.

        If _hacerEnvio AndAlso clsConfigurador.DatosGrabados(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa) Then

            ' Answering No still closes the form, because cerrar is set to False below.
            ' HacerEnvioBE may also return early if no data is saved.
            If Mensaje.MostrarPregunta(My.Resources.Missatges.frmPrincipal_DeseaGenerarFicheroEnvio, My.Resources.Missatges.MsgBox_Caption_Salir, Me) = Mensaje.Respuesta.Si Then
                HacerEnvioBE(False, Nothing)
            End If

            ' Only skips the exit confirmation below. The event is not cancelled, so the form
            ' closes whether or not the user generated the file.
            cerrar = False

        End If

        ' A company switch closes without asking, because the caller reopens company selection.
        If cerrar AndAlso Not _nuevaEmpresa Then
            ' En caso de no hacer envío, se sale sin tramitar

            Dim R As Mensaje.Respuesta = Mensaje.MostrarPregunta( _
                My.Resources.Missatges.PreguntaSalir, _
                My.Resources.Missatges.MsgBox_Caption_Salir, Me)

            If R = Mensaje.Respuesta.No Then e.Cancel = True

        End If

        ' Retry tells the caller to start company selection again. OK means a normal exit.
        If _nuevaEmpresa Then
            Me.DialogResult = DialogResult.Retry
        Else
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    ' Capturamos el Ctrol + F5 para cambios tutelados.
    Private Sub frmPrincipal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Ctrl+F5 is the only way into the tutored-changes dialog. No button exposes it.
        If e.Control AndAlso e.KeyCode = Keys.F5 Then

            Try
                Dim R As Mensaje.Respuesta = Mensaje.MostrarPregunta( _
                    My.Resources.Missatges.frmPrincipal_DeseaCambiosTutelados, _
                    My.Resources.Missatges.MsgBox_Caption_Aviso, Me)

                If R = Mensaje.Respuesta.Si Then
                    Dim cambiadoDirTrabajo As Boolean = False
                    HacerCambiosTutelados(cambiadoDirTrabajo)
                    If cambiadoDirTrabajo Then
                        ' Cleared before HacerNuevaEmpresa closes the form, so FormClosing does
                        ' not offer a submission file for the previous working directory.
                        _hacerEnvio = False
                        HacerNuevaEmpresa()
                    End If
                End If

            Catch ex As Exception
                clsMensajes.MostrarMensajeError(ex, Me)
                ' Closing after an error goes through FormClosing, so the submission and exit
                ' prompts can still appear and the user can cancel the close.
                Me.Close()

            End Try

        End If

    End Sub

#End Region

#Region " Métodos GUI "

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles Me.Load

        Inicializa()

    End Sub

    ' Método que captura el click sobre el botón de "Cuestionario".
    Private Sub btnCuestionario_Click(sender As Object, e As EventArgs) Handles btnCuestionario.Click

        Try
            HacerCuestionario()

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
            ' Same as above: the close can still be cancelled by answering No to the exit
            ' question.
            Me.Close()

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Envío BE".
    Private Sub btnEnvioBE_Click(sender As Object, e As EventArgs) Handles btnEnvioBE.Click

        Try
            HacerEnvioBE(False, Nothing)

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Sugerencias".
    Private Sub btnSugerencias_Click(sender As Object, e As EventArgs) Handles btnSugerencias.Click

        Try
            HacerSugerencias()

        Catch ex As Exception
            ' Unlike the other buttons, an error in suggestions leaves the menu open.
            clsMensajes.MostrarMensajeError(ex, Me)

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Nueva Empresa".
    Private Sub btnNuevaEmpresa_Click(sender As Object, e As EventArgs) Handles btnNuevaEmpresa.Click

        HacerNuevaEmpresa()

    End Sub

    ' Método que captura el click sobre el botón de "Imprimir".
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click

        Try
            HacerImprimir()

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Importar".
    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click

        Try
            HacerImportar()

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Ayuda".
    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click

        Try
            HacerAyuda()

        Catch ex As Exception
            clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()

        End Try

    End Sub

    ' Método que captura el click sobre el botón de "Salir".
    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click

        Me.Close()

    End Sub

#End Region

    Private Sub lblProteccionDatos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProteccionDatos.LinkClicked

        ' muestra un formulario para comunicar el cumplimiento del reglamento general de protección de datos

        Dim frmClausulasRGPG As New frmClausulasRGPG(Me.Text)
        ' Receives the current window title, which includes the company CIF.
        frmClausulasRGPG.ShowDialog(Me)

    End Sub

End Class
