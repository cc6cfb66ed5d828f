' Runs a step-by-step wizard that either only generates the digital fingerprint package for a
' Formulario, or builds the submission package and optionally hands it to FrmEnvioWizard for
' online submission. The constructor stores the form, debug control, test flag, URL and mode, then
' PantallaInicial picks the first screen. The Next and Back handlers move between the step
' controls, choosing the step by which control sits at index 0 of pnlPantallas. On the generation
' step, GenerarFormulario resolves the output folder and any earlier files, then Generar calls
' clsGeneracionEnvio. ficheroEnvio, ficheroPDFEnvio, HuellaGenerada and infRespuesta carry results
' from generation and retry checks to the later send step.
Imports System.IO
Imports Bradeto.IURE.Entidades
Imports Bradeto.IURE.Depuracion.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Bradeto.IURE.FormsVB.EnvioWizard

Namespace GeneracionEnvio
''' <summary>
''' Proceso de generación y presentación telemática de instancias digitales
''' </summary>
Public Class FrmGeneracionEnvio
    Inherits frmPatronWizard
#Region "Propiedades"
    ''' <summary>
    ''' Formulario being processed; it is also shared with the step controls and supplies the folder
    ''' paths and file names used throughout.
    ''' </summary>
    Private FormularioActual As Bradeto.IURE.Entidades.Formulario
    Private ControlDepuracion As usrDepuracion
    ''' <summary>
    ''' Test flag, passed unchanged to FrmEnvioWizard on both first send and resend.
    ''' </summary>
    Private PruebasEnvio As Boolean

    Private urlPresentacion As String

    ''' <summary>
    ''' Chooses between the two navigation flows in the click handlers; it is fixed for the life of
    ''' the form.
    ''' </summary>
    Private TipoEnvio As enumTipoEnvio
    ''' <summary>
    ''' Fingerprint text: comes in from the constructor, is replaced by the GenerarEnvio result in
    ''' Generar mode, and is shown in the final screen and the no-barcode question.
    ''' </summary>
    Private HuellaGenerada As String
    ''' <summary>
    ''' Full path of the .zip built by GenerarFormulario; EnviarAhora sends this path, so generation
    ''' must come before a first send.
    ''' </summary>
    Private ficheroEnvio As String = String.Empty
    ''' <summary>
    ''' PDF path handed to each GenerarEnvio call in Enviar mode and later passed to
    ''' UsrInfoFinalizado1 and to the send wizard.
    ''' </summary>
    Private ficheroPDFEnvio As String = String.Empty
    ''' <summary>
    ''' Indica el tipo de envío: sólo generación o generación y envío
    ''' </summary>
    Public Enum enumTipoEnvio
        Generar
        Enviar
    End Enum
    ''' <summary>
    ''' Parsed response from an earlier submission; EsReintentable fills it and ReEnviarAhora passes
    ''' it to the resend wizard.
    ''' </summary>
    Private infRespuesta As BradeTo.D2.Utiles.InfoRespuesta
#End Region

    ''' <summary>
    ''' huella defaults to empty when the caller has no fingerprint yet, such as before the first
    ''' generation.
    ''' </summary>
    Public Sub New(ByVal f As Bradeto.IURE.Entidades.Formulario, ByVal control As usrDepuracion, ByVal PE As Boolean, url As String, tipo As enumTipoEnvio, Optional huella As String = "")

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        btnAnterior.Enabled = False

        'No hay ayuda
        btnAnterior.Visible = False
        btnAyuda.Visible = False

        ' Guardar el formulario con el que se ha lanzado el proceso de envío
        FormularioActual = f
        'Control de depuración
        ControlDepuracion = control

        'Guardar si son pruebas
        PruebasEnvio = PE

        urlPresentacion = url

        TipoEnvio = tipo
        HuellaGenerada = huella

        ' Starts with an empty response so ReEnviarAhora never receives Nothing, even if
        ' EsReintentable has not replaced it.
        infRespuesta = New BradeTo.D2.Utiles.InfoRespuesta

        ' Every step control gets the same Formulario so each can read its data when it is shown.
        UsrCarpetaDestino1.FormularioActual = f
        UsrFicheroPDF1.FormularioActual = f
        UsrInfoFinal1.FormularioActual = f
        UsrInfoFinalizado1.FormularioActual = f

        ' Must run last, because it reads TipoEnvio and FormularioActual to choose the first
        ' screen and title.
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' Moves the wizard forward one step according to mode and current screen; on the generation
    ''' step it builds the files, and on the finished step it opens the resulting PDF.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click

        ' Generar mode only has the summary and finished screens: summary to generate, finished to
        ' open the fingerprint PDF.
        If TipoEnvio = enumTipoEnvio.Generar Then
            'GENERAR INSTANCIA DIGITAL
            If pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
                'Generar huella digital

                'El control usrFicheroPDF no se mostrará
                UsrFicheroPDF1.Fichero = ""
                ' The finished screen is shown only when generation succeeds; on failure or a
                ' declined overwrite the wizard stays on the summary screen.
                If GenerarFormulario() Then
                    ' Mostrar botón específico
                    UsrInfoFinalizado1.Mostrar(True, True, True, HuellaGenerada, ficheroPDFEnvio)

                End If
            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                'Abrir documento generado
                Dim Ruta As String
                ' The PDF is looked for in the destination folder control, which PantallaInicial
                ' set to RutaDirectorioPresentacion, the same folder GenerarFormulario writes to
                ' in this mode.
                Ruta = UsrCarpetaDestino1.txtFicheroDestino.Text

                ' Adds a trailing backslash so the file name is appended as a child, e.g. "C:\out"
                ' becomes "C:\out\" before the name.
                If Not Ruta.EndsWith("\") Then Ruta &= "\"

                Ruta &= FormularioActual.NombreFicheroHuellaPDF


                Try
                    ' Opens the file with its associated application; a missing file or viewer
                    ' only shows a message and leaves the wizard where it is.
                    System.Diagnostics.Process.Start(Ruta)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF")
                End Try
            End If
        End If

        ' Enviar flow: start, then (online) details, PDF, folder, summary, finished; without
        ' online submission it goes straight from start to folder.
        If TipoEnvio = enumTipoEnvio.Enviar Then
            'PROCESO DE ENVIO
            If pnlPantallas.Controls(0) Is UsrInfoInicial1 Then

                ' For online submission an earlier response that allows retry skips straight to
                ' the resend screen; otherwise the user continues to the full or partial online
                ' choice.
                If UsrInfoInicial1.Telematica Then
                    'Envío telemático
                    If Not EsReintentable() Then
                        UsrInfoInicialBis1.Mostrar()
                    Else
                        Me.UsrInfoFinalizado1.MostrarReenvio()
                    End If
                Else
                    'Continuar con generación instancia digital
                    UsrCarpetaDestino1.Mostrar()
                End If
            ElseIf pnlPantallas.Controls(0) Is UsrInfoInicialBis1 Then
                ' Only full online submission asks for an attached PDF; otherwise the PDF step is
                ' skipped.
                If UsrInfoInicialBis1.TelematicaCompleta Then
                    UsrFicheroPDF1.Mostrar(HuellaGenerada)
                Else
                    UsrCarpetaDestino1.Mostrar()
                End If
            ElseIf pnlPantallas.Controls(0) Is UsrFicheroPDF1 Then

                ' Stays on the PDF screen until its validation passes.
                If Not UsrFicheroPDF1.Validar Then Exit Sub
                UsrCarpetaDestino1.Mostrar()
            ElseIf pnlPantallas.Controls(0) Is UsrCarpetaDestino1 Then
                'Continuar con valoración de errores
                ' Si quiere presentarse telemáticamente se le da la opción: ControlRecepcion.
                ' Si NO quiere presentarse telemáticamente se le da la opción de cambiar de carpeta: ControlRecepcion.
                UsrInfoFinal1.Mostrar(UsrInfoInicial1.Telematica And UsrInfoInicialBis1.TelematicaCompleta, False)

            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
                'Generar instancia digital
                If Not UsrInfoInicial1.Telematica Or Not UsrInfoInicialBis1.TelematicaCompleta Then
                    'El control usrFicheroPDF no se mostrará
                    UsrFicheroPDF1.Fichero = ""
                End If
                ' Clearing the PDF path above makes Generar take the no-PDF branch when submission
                ' is not full online.
                If GenerarFormulario() Then
                    ' Mostrar botón específico
                    UsrInfoFinalizado1.Mostrar(UsrInfoInicial1.Telematica, UsrInfoInicialBis1.TelematicaCompleta, False,
                         HuellaGenerada, ficheroPDFEnvio)

                End If
            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                ' Only the paper or partial flows open a local PDF here; for full online
                ' submission the finished screen is the place to send.
                If Not UsrInfoInicial1.Telematica OrElse Not UsrInfoInicialBis1.TelematicaCompleta Then
                    'Abrir documento generado
                    Dim ruta As String
                    ruta = UsrCarpetaDestino1.txtFicheroDestino.Text

                    If Not ruta.EndsWith("\") Then ruta &= "\"

                    ' The fingerprint PDF shares the zip's name, e.g. "F.zip" becomes
                    ' "F.InstanciaHuella.pdf", matching the file GenerarFormulario deletes on
                    ' overwrite.
                    ruta &= FormularioActual.NombreFicheroZip _
                        .Replace(".zip", ".InstanciaHuella.pdf")

                    Try
                        System.Diagnostics.Process.Start(ruta)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ERROR al abrir el PDF")
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Back navigation mirrors the Next flow; on the finished screen of the Enviar flow this button
    ''' instead starts the send or resend.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click

        If Me.TipoEnvio = enumTipoEnvio.Generar Then
            'GENERAR INSTANCIA DIGITAL
            If pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                UsrInfoFinal1.Mostrar(True, True)
            End If
        End If

        If Me.TipoEnvio = enumTipoEnvio.Enviar Then
            'PROCESO DE ENVIO
            If pnlPantallas.Controls(0) Is UsrInfoInicial1 Then
            ElseIf pnlPantallas.Controls(0) Is UsrInfoInicialBis1 Then
                ' Each Back target below is the screen that Next would have come from, so the same
                ' flags decide the path.
                UsrInfoInicial1.Mostrar()
            ElseIf pnlPantallas.Controls(0) Is UsrFicheroPDF1 Then
                UsrInfoInicialBis1.Mostrar()
            ElseIf pnlPantallas.Controls(0) Is UsrCarpetaDestino1 Then
                If Not UsrInfoInicial1.Telematica Then
                    UsrInfoInicial1.Mostrar()
                ElseIf Not UsrInfoInicialBis1.TelematicaCompleta Then
                    UsrInfoInicialBis1.Mostrar()
                Else
                    UsrFicheroPDF1.Mostrar(HuellaGenerada)
                End If
            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinal1 Then
                UsrCarpetaDestino1.Mostrar()
            ElseIf pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                ' Calls EsReintentable again, which refreshes infRespuesta from disk before it is
                ' passed on.
                If EsReintentable() Then
                    If ReEnviarAhora(infRespuesta) Then
                        ' After a successful send or resend the finished screen disables going
                        ' back.
                        UsrInfoFinalizado1.DesabilitarAnterior()
                    End If
                Else
                    ' AndAlso keeps EnviarAhora from opening the wizard when online submission was
                    ' not chosen.
                    If UsrInfoInicial1.Telematica AndAlso EnviarAhora() Then
                        UsrInfoFinalizado1.DesabilitarAnterior()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form, but only from the finished screen; on every earlier screen the click does
    ''' nothing.
    ''' </summary>
    Private Sub btnFinalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizar.Click
        If Not (pnlPantallas.Controls(0) Is UsrInfoInicial1 _
                OrElse pnlPantallas.Controls(0) Is UsrInfoInicialBis1 _
                OrElse pnlPantallas.Controls(0) Is UsrFicheroPDF1 _
                OrElse pnlPantallas.Controls(0) Is UsrCarpetaDestino1 _
                OrElse pnlPantallas.Controls(0) Is UsrInfoFinal1) Then

            If pnlPantallas.Controls(0) Is UsrInfoFinalizado1 Then
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Finds the output folder and handles files from an earlier run, then calls Generar; returns
    ''' False only if the user declines overwriting the same zip or Generar fails.
    ''' </summary>
    Private Function GenerarFormulario() As Boolean

        ' enviar el formulario a presentar
        Dim Ruta As String

        ' Generar mode always writes to the form's submission folder; Enviar mode writes to the
        ' folder the user picked.
        If TipoEnvio = enumTipoEnvio.Generar Then
            'Generar huella digital
            Ruta = FormularioActual.RutaDirectorioPresentacion
        Else
            'Generar instancia digital
            Ruta = UsrCarpetaDestino1.txtFicheroDestino.Text
        End If
        ' La carpeta de presentación no existe hasta la primera huella.
        Directory.CreateDirectory(Ruta)
        ' Makes sure the separator is present so the zip name joins correctly.
        If Not Ruta.EndsWith(Path.DirectorySeparatorChar) Then Ruta &= Path.DirectorySeparatorChar

        ficheroEnvio = Ruta & FormularioActual.NombreFicheroZip

        ' A zip with exactly the same name is replaced only if the user agrees; the default answer
        ' is No.
        If File.Exists(ficheroEnvio) Then
            If Mensaje.MostrarPregunta("El fichero de envío ya existe. ¿Desea reemplazarlo?", "Atención",
                           Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si Then
                ' Borrar ficheros
                If File.Exists(ficheroEnvio) Then
                    File.Delete(ficheroEnvio)
                End If
                ' Companion PDFs share the zip's base name, e.g. "X.zip" gives
                ' "X.InstanciaHuella.pdf", "X.CAF.pdf" and "X.HuellaCertificado.pdf".
                If File.Exists(ficheroEnvio.Replace(".zip", ".InstanciaHuella.pdf")) Then
                    File.Delete(ficheroEnvio.Replace(".zip", ".InstanciaHuella.pdf"))
                End If
                If File.Exists(ficheroEnvio.Replace(".zip", ".CAF.pdf")) Then
                    File.Delete(ficheroEnvio.Replace(".zip", ".CAF.pdf"))
                End If
                If File.Exists(ficheroEnvio.Replace(".zip", ".HuellaCertificado.pdf")) Then
                    File.Delete(ficheroEnvio.Replace(".zip", ".HuellaCertificado.pdf"))
                End If

                Return Generar()
            Else
                Return False
            End If
        Else
            ' Comprobar los ficheros con la huella con distinto código
            Dim ficheros() As String
            Dim ficheroReemplazo As String = ""
            ' Files from an earlier run with another registration code still contain CIF followed
            ' by EjercicioMetadatos in their name, so this text finds them.
            Dim formatoFichero As String = FormularioActual.CIF & FormularioActual.EjercicioMetadatos
            ' Only the first matching zip in the folder is offered for replacement.
            ficheros = Directory.GetFiles(Ruta, "*.zip")
            For Each fichero In ficheros
                If Path.GetFileNameWithoutExtension(fichero).Contains(formatoFichero) Then
                    ficheroReemplazo = fichero
                    Exit For
                End If
            Next
            ' Whether or not the user agrees to delete the older files, generation still goes
            ' ahead.
            If ficheroReemplazo <> "" Then
                ' ¿Borrar ficheros anteriores con distinto código de registro?
                If Mensaje.MostrarPregunta("El fichero se generó previamente con otro código de registro. ¿Desea reemplazarlo?", "Atención",
                           Mensaje.Respuesta.No, False, Me) = Mensaje.Respuesta.Si Then
                    ' Borrar ficheros
                    If File.Exists(ficheroReemplazo) Then
                        File.Delete(ficheroReemplazo)
                    End If
                    If File.Exists(ficheroReemplazo.Replace(".zip", ".InstanciaHuella.pdf")) Then
                        File.Delete(ficheroReemplazo.Replace(".zip", ".InstanciaHuella.pdf"))
                    End If
                    If File.Exists(ficheroReemplazo.Replace(".zip", ".CAF.pdf")) Then
                        File.Delete(ficheroReemplazo.Replace(".zip", ".CAF.pdf"))
                    End If
                End If
            End If

            Return Generar()
        End If
    End Function

    ''' <summary>
    ''' Calls clsGeneracionEnvio for the current mode, asking the user how to handle the attached
    ''' PDF, and shows a wait cursor meanwhile; returns True on success and False on cancel or
    ''' error.
    ''' </summary>
    Private Function Generar() As Boolean
        Dim cursorAnterior As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Try
            'Control de depuración
            Dim clsGeneracionEnvio As New clsGeneracionEnvio(FormularioActual, ControlDepuracion)

            If TipoEnvio = enumTipoEnvio.Generar Then
                'Generar huella digital
                HuellaGenerada = clsGeneracionEnvio.GenerarEnvio(FormularioActual.RutaDirectorioPresentacion, False, Me, True, "", False, False)
            Else

                ' An empty path means no PDF is attached, either because none was chosen or
                ' because the Next handler cleared it.
                If String.IsNullOrEmpty(UsrFicheroPDF1.Fichero) Then
                    'Generar instancia digital
                    clsGeneracionEnvio.GenerarEnvio(
                       UsrCarpetaDestino1.txtFicheroDestino.Text, UsrFicheroPDF1.Fichero, False, False, ficheroPDFEnvio)
                Else 'SI LLEVA PDF
                    ' A PDF that already carries the fingerprint barcode is attached as it is.
                    If PDFCodigoBarras.HuellaEnPDF(UsrFicheroPDF1.Fichero) Then

                        clsGeneracionEnvio.GenerarEnvio(
                            UsrCarpetaDestino1.txtFicheroDestino.Text, UsrFicheroPDF1.Fichero, False, False, ficheroPDFEnvio)
                    ElseIf PDFCodigoBarras.PdfFirmado(UsrFicheroPDF1.Fichero) Then
                        ' A signed PDF without the barcode can still be attached once the user
                        ' agrees; the default answer is Yes.
                        If Mensaje.MostrarPregunta(
                            "El certificado de aprobación de formulario que desea adjuntar no incluye la huella digital en código de barras (EAN128), ¿Desea continuar?",
                             "Atención", Mensaje.Respuesta.Si, False, Me) = Mensaje.Respuesta.Si Then
                            clsGeneracionEnvio.GenerarEnvio(
                                UsrCarpetaDestino1.txtFicheroDestino.Text,
                                UsrFicheroPDF1.Fichero, False, False, ficheroPDFEnvio)
                        Else
                            Mensaje.MostrarExclamacion("Se cancela el proceso de envío", Me)
                            Me.Close()
                            Return False
                        End If
                    Else
                        ' For other PDFs the user picks: Yes attaches with an extra fingerprint
                        ' page (third argument True), No attaches without it, and any other answer
                        ' cancels.
                        Select Case Mensaje.MostrarPregunta(
                            "No se ha detectado código de barras EAN128 correspondiente a la huella digital en el documento" & vbNewLine &
                            "¿Desea incorporar al mismo una hoja con dicha huella?" & vbNewLine & HuellaGenerada,
                                "Atención", Mensaje.Respuesta.Si, True, Me)
                            Case Mensaje.Respuesta.Si
                                clsGeneracionEnvio.GenerarEnvio(
                                    UsrCarpetaDestino1.txtFicheroDestino.Text,
                                    UsrFicheroPDF1.Fichero, True, False, ficheroPDFEnvio)
                            Case Mensaje.Respuesta.No
                                clsGeneracionEnvio.GenerarEnvio(
                                    UsrCarpetaDestino1.txtFicheroDestino.Text,
                                    UsrFicheroPDF1.Fichero, False, False, ficheroPDFEnvio)
                            Case Else
                                ' Cancelling closes the whole wizard instead of returning to a
                                ' step.
                                Mensaje.MostrarExclamacion("Se cancela el proceso de envío", Me)
                                Me.Close()
                                Return False
                        End Select

                    End If
                End If
            End If

            Me.Cursor = cursorAnterior
            Return True

        Catch ex As Exception
            Me.Cursor = cursorAnterior
            ' Generation errors are shown to the user and become False, so the caller stays on the
            ' summary screen.
            Mensaje.MostrarError(ex, Me)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Sets the window title and first screen for the mode; Generar mode also presets the
    ''' destination folder to the submission folder.
    ''' </summary>
    Private Sub PantallaInicial()
        If TipoEnvio = enumTipoEnvio.Generar Then
            Me.Text = "Generación huella digital"
            lblTitulo.Text = "Generación huella digital"

            'poner el directorio de la huella por defecto
            UsrCarpetaDestino1.txtFicheroDestino.Text = FormularioActual.RutaDirectorioPresentacion

            UsrInfoFinal1.Mostrar(True, True)

        End If
        If TipoEnvio = enumTipoEnvio.Enviar Then
            Me.Text = "Presentación del formulario digital"
            lblTitulo.Text = "Presentación del formulario digital"
            UsrInfoInicial1.Mostrar()
        End If
    End Sub

    ''' <summary>
    ''' Opens the send wizard modally with the zip and PDF from the last generation; returns whether
    ''' it reports a correct online submission.
    ''' </summary>
    Private Function EnviarAhora() As Boolean
        Dim frmEnvio As New FrmEnvioWizard(FormularioActual, PruebasEnvio, urlPresentacion, False)

        frmEnvio.PresentacionTelematicaCorrecta = False
        frmEnvio.TelematicaCompleta = UsrInfoInicialBis1.TelematicaCompleta
        frmEnvio.PathZip = ficheroEnvio
        frmEnvio.PathPdf = ficheroPDFEnvio
        frmEnvio.NombreFormulario = FormularioActual.Nombre & " - " & FormularioActual.CIF

        Try
            ' The parent is disabled while the dialog is open and turned back on however the
            ' dialog ends.
            Me.Enabled = False
            frmEnvio.ShowDialog()
            Me.Enabled = True
            Return frmEnvio.PresentacionTelematicaCorrecta
        Catch ex As Exception
            Me.Enabled = True
            ' Any failure while showing the dialog counts as not sent.
            Return False
        Finally
            frmEnvio.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Resends an earlier submission: the wizard is opened in retry mode with the form's send
    ''' folder, no PDF and the parsed previous response.
    ''' </summary>
    Private Function ReEnviarAhora(ByVal infRespuesta As BradeTo.D2.Utiles.InfoRespuesta) As Boolean
        Dim frmEnvio As New FrmEnvioWizard(FormularioActual, PruebasEnvio, urlPresentacion, True)

        frmEnvio.PresentacionTelematicaCorrecta = False
        ' Retry always runs as a full online submission, whatever the current flags say.
        frmEnvio.TelematicaCompleta = True
        frmEnvio.PathZip = FormularioActual.RutaDirectorioEnvio
        frmEnvio.PathPdf = ""
        frmEnvio.NombreFormulario = FormularioActual.Nombre & " - " & FormularioActual.CIF
        frmEnvio.InfoRespuesta = infRespuesta
        Try
            Me.Enabled = False
            frmEnvio.ShowDialog()
            Me.Enabled = True
            Return frmEnvio.PresentacionTelematicaCorrecta
        Catch ex As Exception
            Me.Enabled = True
            Return False
        Finally
            frmEnvio.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the saved response XML exists, parses, and its response says the
    ''' submission can be retried; any error gives False.
    ''' </summary>
    Private Function EsReintentable() As Boolean
        Try
            'Parchete de la entrega542: Los ficheros de respuesta se guardan con el nombre codigo_{hash}.zip.xml, pero 
            ' tiene muchas partes del código que esperan que estos ficheros se llamen codigo.zip.xml
            Dim fCodigoGenerado As String = Path.Combine(FormularioActual.RutaDirectorioPresentacion, FormularioActual.ObtenerNombreXMLRespuesta())
            'Si no está el fichero XML así de ningún modo se puede reintentar
            If Not File.Exists(fCodigoGenerado) Then Return False

            Dim xmlRespuesta As XDocument = XDocument.Load(fCodigoGenerado)

            ' Stores the parsed response in the field as a side effect, so later callers of
            ' ReEnviarAhora get the latest response.
            Me.infRespuesta = BradeTo.D2.Utiles.RespuestaEnvio.ConsultarXML(xmlRespuesta)

            Return Me.infRespuesta.Reintentable
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
End Namespace
