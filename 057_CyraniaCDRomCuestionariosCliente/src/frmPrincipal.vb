' Main menu window for one company's quarterly questionnaire. Each button opens a modal dialog
' built from the shared state in clsDatosGlobales, mainly IdCuest, CifEmpresa and the quarter
' counters. While the questionnaire dialog is open, its events for sending, help, filling rules
' and diskette import are routed back to this form's methods. Two flags decide how the window
' closes: _hacerEnvio marks a send file still pending, which FormClosing offers to generate, and
' _nuevaEmpresa makes the form end with DialogResult.Retry instead of OK. Most button handlers
' catch any exception, show it and close the form.
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Cuestionarios.Controles
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Class frmPrincipal

    ''' <summary>
    ''' Set after the questionnaire dialog closes, to True when no send file was generated. A
    ''' successful send clears it, and so does a change of working directory. FormClosing reads it
    ''' to decide whether to offer generating the file.
    ''' </summary>
    Private _hacerEnvio As Boolean = False
    ''' <summary>
    ''' Set only by HacerNuevaEmpresa. When True, FormClosing skips the exit confirmation and
    ''' returns DialogResult.Retry.
    ''' </summary>
    Private _nuevaEmpresa As Boolean = False

#Region "Métodos privados"

    ''' <summary>
    ''' The handlers are attached before the dialog opens. A send started inside the questionnaire
    ''' therefore reaches HacerEnvioBE through HacerEnvioBEEvento, marked as coming from depuración.
    ''' </summary>
    Private Sub HacerCuestionario()
        Dim frm As frmDepuracion

        'Creamos y mostramos formulario de depuración
        frm = New frmDepuracion

        AddHandler frm.EvRealizarEnvio, AddressOf HacerEnvioBEEvento
        AddHandler frm.EvMostrarAyuda, AddressOf HacerAyuda
        AddHandler frm.EvNormasCumplimentacion, AddressOf HacerNormasCumplimentacion
        AddHandler frm.EvImportarDisquete, AddressOf HacerImportarDisquete

        Try
            frm.InicializarDepuracion(clsDatosGlobales.IdCuest, False)
            ' The main window is hidden only after InicializarDepuracion succeeds. If
            ' initialization throws, the error is shown while the window is still visible.
            Me.Hide()
            'Se llama al cuestionario en modo diálogo
            frm.ShowDialog(Me)
        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            ' Finally restores the window and detaches every handler even when the dialog fails,
            ' so the disposed form holds no delegates pointing back to this one.
            Me.Show()
            RemoveHandler frm.EvRealizarEnvio, AddressOf HacerEnvioBEEvento
            RemoveHandler frm.EvMostrarAyuda, AddressOf HacerAyuda
            RemoveHandler frm.EvNormasCumplimentacion, AddressOf HacerNormasCumplimentacion
            RemoveHandler frm.EvImportarDisquete, AddressOf HacerImportarDisquete
            frm.Dispose()
            ' GeneradoEnvio is set by HacerEnvioBE when the wizard succeeds. A send made from
            ' inside the questionnaire therefore leaves _hacerEnvio False, and otherwise closing
            ' will offer one.
            _hacerEnvio = (Not clsDatosGlobales.GeneradoEnvio)
        End Try

    End Sub

    ''' <summary>
    ''' Handler for the questionnaire's import request. It reports through the ByRef flag whether
    ''' the import dialog ended with OK.
    ''' </summary>
    Private Sub HacerImportarDisquete(idCuest As IDInstCuest, mostrarPantallaInicial As Boolean, ByRef importado As Boolean)

        Dim frm As frmImportacionDisquete

        frm = New frmImportacionDisquete(idCuest, True)

        importado = (frm.ShowDialog(Me) = DialogResult.OK)

    End Sub

    Private Sub HacerImportar()

        Dim frm As System.Windows.Forms.Form

        frm = New frmImportaciones(clsDatosGlobales.IdCuest)
        frm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Works out the current quarter before showing the closing-dates dialog. Trimestre is clamped
    ''' to 1..4 from TrimestreMaximoEnvio: a stored 5, reached after sending quarter 4, gives 4, and
    ''' 0 gives 1.
    ''' </summary>
    Private Sub HacerFechas()
        Dim fechaCierre1 As Date, fechaCierre2 As Date, fechaCierre3 As Date, fechaCierre4 As Date
        Dim trimestreMaximo As Integer

        ' The four closing dates come back through ByRef arguments.
        clsConfigurador.DameFechasTrimestres(clsDatosGlobales.CifEmpresa, fechaCierre1, fechaCierre2, fechaCierre3, fechaCierre4)

        clsDatosGlobales.TrimestreMaximoEnvio = clsConfigurador.DameTrimestreActual(clsDatosGlobales.CifEmpresa)

        trimestreMaximo = clsDatosGlobales.TrimestreMaximoEnvio

        If clsDatosGlobales.TrimestreMaximoEnvio > 4 Then
            clsDatosGlobales.Trimestre = 4
        Else
            clsDatosGlobales.Trimestre = clsDatosGlobales.TrimestreMaximoEnvio
        End If

        If clsDatosGlobales.Trimestre = 0 Then
            clsDatosGlobales.Trimestre = 1
        End If

        Dim frm As New frmFechasTrimestres(clsDatosGlobales.CifEmpresa)
        frm.FechaCierre1 = fechaCierre1
        frm.FechaCierre2 = fechaCierre2
        frm.FechaCierre3 = fechaCierre3
        frm.FechaCierre4 = fechaCierre4
        ' The dialog receives the unclamped value, so after quarter 4 is sent it sees 5, not 4.
        frm.TrimestreActual = trimestreMaximo

        frm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Adapts the questionnaire's send event to HacerEnvioBE and marks the send as coming from
    ''' depuración.
    ''' </summary>
    Private Sub HacerEnvioBEEvento(documentos As clsDocumentosCuestionario)
        HacerEnvioBE(True, documentos)
    End Sub

    ''' <summary>
    ''' Runs the send wizard and, if it finishes with OK, advances the quarter state. documentos is
    ''' Nothing when the send starts from the main menu or from closing.
    ''' </summary>
    Private Sub HacerEnvioBE(envioDesdeDepuracion As Boolean, documentos As clsDocumentosCuestionario)

        Dim datosEnvio As clsDatosEnvio

        ' Without saved data for this questionnaire type and company there is nothing to send. The
        ' user is warned and no state changes.
        If Not clsConfigurador.DatosGrabados(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa) Then
            GestorMensajes.Mensaje.MostrarExclamacion( _
                My.Resources.Missatges.frmPrincipal_NoDatosGuardados, _
                My.Resources.Missatges.MsgBox_Caption_DestinoFicherosEnvio, _
                Me)
            Exit Sub
        End If

        datosEnvio = New clsDatosEnvio
        datosEnvio.idCuest = clsDatosGlobales.IdCuest
        datosEnvio.codigoAcceso = clsDatosGlobales.CodigoAcceso
        datosEnvio.envioDesdeDepuracion = envioDesdeDepuracion
        datosEnvio.documentosCuestionario = documentos
        datosEnvio.directorioDestino = clsComunesAlviLia.ObtenerDirectorioEnvio

        ' The wizard fills in datosEnvio, including trimestreSeleccionado, which is read below.
        If (New frmWizard() With {.DatosEnvio = datosEnvio}).ShowDialog(Me) = DialogResult.OK Then
            clsEnvio.ResetTrimestresModificados(clsDatosGlobales.IDCuest, envioDesdeDepuracion)

            ' Only sending the highest open quarter moves the counter on, and the new value is
            ' persisted. For example, with a maximum of 2, sending quarter 2 stores 3. Resending
            ' quarter 1 leaves it at 2.
            If datosEnvio.trimestreSeleccionado = clsDatosGlobales.TrimestreMaximoEnvio Then
                clsDatosGlobales.TrimestreMaximoEnvio = clsDatosGlobales.TrimestreMaximoEnvio + 1
                clsConfigurador.ActualizaTrimestreActual(clsDatosGlobales.IDCuest.COD_ID_EMPRESA, clsDatosGlobales.TrimestreMaximoEnvio)

            End If

            ' Trimestre follows the maximum only up to 4. After quarter 4 is sent the maximum
            ' becomes 5 and Trimestre stays at 4.
            If clsDatosGlobales.TrimestreMaximoEnvio <= 4 Then
                clsDatosGlobales.Trimestre = clsDatosGlobales.TrimestreMaximoEnvio
            End If

            ' Read in HacerCuestionario's Finally block, so a send made during the questionnaire
            ' does not leave a pending send.
            clsDatosGlobales.GeneradoEnvio = True

            _hacerEnvio = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the supervised changes dialog and returns through the ByRef flag whether it changed
    ''' the working directory.
    ''' </summary>
    Private Sub HacerCambiosTutelados(ByRef cambiadoDirTrabajo As Boolean)
        Dim frm As New frmCambios(clsDatosGlobales.IdCuest)

        frm.ShowDialog(Me)

        cambiadoDirTrabajo = frm.CambiadoDirectorioTrabajo

    End Sub

    Private Sub HacerSugerencias()
        Dim frmSugerencias As frmSugerencias

        frmSugerencias = New frmSugerencias(clsDatosGlobales.IdCuest)

        frmSugerencias.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Closing here runs FormClosing with _nuevaEmpresa set, so there is no exit question and the
    ''' result is Retry.
    ''' </summary>
    Private Sub HacerNuevaEmpresa()
        _nuevaEmpresa = True
        Me.Close()
    End Sub

    Private Sub HacerImprimir()
        Dim form As System.Windows.Forms.Form

        form = New frmImprimir(clsDatosGlobales.IdCuest)

        form.ShowDialog(Me)
    End Sub

    Private Sub HacerHojaDeCalculo()
        Dim form As System.Windows.Forms.Form

        form = New frmHojaCalculo(clsDatosGlobales.IdCuest)

        form.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens the quarterly help page from the help directory. If the file is missing, a warning
    ''' naming the full path is shown instead.
    ''' </summary>
    Private Sub HacerAyuda()
        Dim ruta As String
        Dim mensaje As String
        Dim caption As String

        ruta = IO.Path.Combine(Comunes.AccesoRecursos.DirectoriosCuestionarios.Ayuda, "AyudaTrimestral.htm")
        If IO.File.Exists(ruta) Then
            clsAbrirDocumento.Abrir(ruta)
        Else
            mensaje = String.Format(My.Resources.Missatges.FicheroNoEncontrado, ruta)
            caption = My.Resources.Missatges.MsgBox_Caption_Aviso
            GestorMensajes.Mensaje.MostrarExclamacion(mensaje, caption, Me)
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as HacerAyuda, but opening the PDF is wrapped so a failure shows the
    ''' viewer-specific message rather than reaching the button handler.
    ''' </summary>
    Private Sub HacerNormasCumplimentacion()
        Dim documento As String = "Trimestral.pdf"
        Dim ruta As String
        Dim mensaje As String
        Dim caption As String
        ruta = IO.Path.Combine(Comunes.AccesoRecursos.DirectoriosCuestionarios.Ayuda, documento)
        If IO.File.Exists(ruta) Then
            Try
                clsAbrirDocumento.Abrir(ruta)
            Catch ex As Exception
                GestorMensajes.Mensaje.MostrarError(My.Resources.Missatges.VisorPDFInexistente, ex, My.Resources.Missatges.MsgBox_Caption_NormasCumplimentacion, Me)
            End Try
        Else
            mensaje = String.Format(My.Resources.Missatges.FicheroNoEncontrado, ruta)
            caption = My.Resources.Missatges.MsgBox_Caption_Aviso
            GestorMensajes.Mensaje.MostrarExclamacion(mensaje, caption, Me)
        End If
    End Sub

    ''' <summary>
    ''' Sets the localized title (with the company CIF), button texts and tooltips when the form
    ''' loads.
    ''' </summary>
    Private Sub Inicializa()

        Me.Text = My.Resources.Textos.frmPrincipal_Text & " " & clsDatosGlobales.CifEmpresa

        Me.btnCuestionario.Text = My.Resources.Textos.frmPrincipal_btnCuestionario_Text
        Me.btnImportar.Text = My.Resources.Textos.frmPrincipal_btnImportar_Text
        Me.btnFechas.Text = My.Resources.Textos.frmPrincipal_btnFechas_Text
        Me.btnEnvioBE.Text = My.Resources.Textos.frmPrincipal_btnEnvioBE_Text
        Me.btnSugerencias.Text = My.Resources.Textos.frmPrincipal_btnSugerencias_Text
        Me.btnNuevaEmpresa.Text = My.Resources.Textos.frmPrincipal_btnNuevaEmpresa_Text
        Me.btnHojaCalculo.Text = My.Resources.Textos.frmPrinicpal_btnHojaCalculo_Text
        Me.btnImprimir.Text = My.Resources.Textos.frmPrincipal_btnImprimir_Text
        Me.btnAyuda.Text = My.Resources.Textos.frmPrincipal_btnAyuda_Text
        Me.btnSalir.Text = My.Resources.Textos.frmPrincipal_btnSalir_Text

        ' Only Boton controls inside TableLayoutPanel1 are recolored. Using the same colour for
        ' the background, the gradient end and the border gives a flat look.
        For Each boton As Control In Me.TableLayoutPanel1.Controls
            If TypeOf boton Is Galvelor.GARRATRA.Controles.Botones.Boton Then
                Dim btn As Galvelor.GARRATRA.Controles.Botones.Boton = CType(boton, Galvelor.GARRATRA.Controles.Botones.Boton)
                btn.ColorFondo = Color.FromArgb(231, 239, 231)
                btn.ColorFondoFin = btn.ColorFondo
                btn.ColorBorde = btn.ColorFondo
            End If
        Next

        '------------------------------ tooltips -----------------------------------
        Me.btnCuestionario.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnCuestionario_Tooltip
        Me.btnImportar.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnImportar_Tooltip
        Me.btnFechas.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnFechas_Tooltip
        Me.btnEnvioBE.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnEnvioBE_Tooltip
        Me.btnSugerencias.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnSugerencias_Tooltip
        Me.btnNuevaEmpresa.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnNuevaEmpresa_Tooltip
        Me.btnHojaCalculo.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnHojaCalculo_Tooltip
        Me.btnImprimir.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnImprimir_Tooltip
        Me.btnAyuda.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnAyuda_Tooltip
        Me.btnSalir.ToolTipTexto = My.Resources.Ayudas.frmPrincipal_btnSalir_Tooltip

    End Sub

#End Region

#Region "Controles"

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializa()
    End Sub

    ''' <summary>
    ''' Ctrl+F5 asks for confirmation and then opens the supervised changes dialog.
    ''' </summary>
    Private Sub frmPrincipal_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.F5 Then

            Dim mensaje As String
            Dim caption As String
            Dim cambiadoDirTrabajo As Boolean

            mensaje = My.Resources.Missatges.frmPrincipal_DeseaCambiosTutelados
            caption = My.Resources.Missatges.MsgBox_Caption_Aviso

            Try
                If GestorMensajes.Mensaje.MostrarPregunta(mensaje, caption, Me) = GestorMensajes.Mensaje.Respuesta.Si Then

                    cambiadoDirTrabajo = False
                    HacerCambiosTutelados(cambiadoDirTrabajo)
                    If cambiadoDirTrabajo Then
                        ' When the working directory changes, the pending send is dropped before
                        ' closing, so FormClosing does not offer a send for the old directory and
                        ' the form ends with Retry.
                        _hacerEnvio = False
                        HacerNuevaEmpresa()
                    End If

                End If
            Catch ex As Exception
                ' Any failure here is shown and the form is closed, which still passes through
                ' FormClosing.
                Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
                Me.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Decides what to ask on close. If a send is pending and data is saved, the user is offered
    ''' the send and is not asked to confirm exit. Otherwise the user is asked to confirm, unless a
    ''' new company was requested. Answering No cancels the close.
    ''' </summary>
    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim mensaje As String
        Dim caption As String
        Dim mostrarMensaje As Boolean = True

        If _hacerEnvio AndAlso clsConfigurador.DatosGrabados(Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales.TipoCuestionario, Cyrania.CDRom.Cuestionarios.Negocio.clsDatosGlobales.CifEmpresa) Then


            mensaje = My.Resources.Missatges.frmPrincipal_DeseaGenerarFicheroEnvio
            caption = My.Resources.Missatges.MsgBox_Caption_Salir

            If GestorMensajes.Mensaje.MostrarPregunta(mensaje, caption, Me) = GestorMensajes.Mensaje.Respuesta.Si Then

                HacerEnvioBE(False, Nothing)

            End If

            ' Whatever the answer to the send question, the usual exit confirmation is skipped, so
            ' the form closes without a second question.
            mostrarMensaje = False

        End If

        If mostrarMensaje AndAlso Not _nuevaEmpresa Then
            mensaje = My.Resources.Missatges.PreguntaSalir
            caption = My.Resources.Missatges.MsgBox_Caption_Salir
            If GestorMensajes.Mensaje.MostrarPregunta(mensaje, caption, Me) = GestorMensajes.Mensaje.Respuesta.No Then
                e.Cancel = True
            End If
        End If

        ' Retry tells the caller of this form that a new company was requested, and OK means an
        ' ordinary exit.
        If _nuevaEmpresa Then
            Me.DialogResult = DialogResult.Retry
        Else
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Pattern shared by most buttons: any exception is shown and the window is closed through the
    ''' normal FormClosing path.
    ''' </summary>
    Private Sub btnCuestionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCuestionario.Click

        Try
            HacerCuestionario()
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try

    End Sub

    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click

        Try
            HacerImportar()
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try

    End Sub

    Private Sub btnFechas_Click(sender As Object, e As EventArgs) Handles btnFechas.Click
        Try
            HacerFechas()
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try
    End Sub

    Private Sub btnEnvioBE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvioBE.Click

        Try
            ' Send from the menu: it is not from depuración and has no documents.
            HacerEnvioBE(False, Nothing)
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try

    End Sub

    Private Sub btnSugerencias_Click(sender As Object, e As EventArgs) Handles btnSugerencias.Click
        HacerSugerencias()
    End Sub

    Private Sub btnNuevaEmpresa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevaEmpresa.Click

        HacerNuevaEmpresa()

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Try
            HacerImprimir()
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try
    End Sub

    Private Sub btnHojaCalculo_Click(sender As Object, e As EventArgs) Handles btnHojaCalculo.Click
        Dim mensaje As String = My.Resources.Missatges.frmPrincipal_DeseaHojaDeCalculo
        Dim caption As String = My.Resources.Missatges.MsgBox_Caption_HojaDeCalculo

        Try
            ' The question defaults to Si, and the spreadsheet dialog opens only on an explicit
            ' Si.
            If GestorMensajes.Mensaje.MostrarPregunta(mensaje, caption, GestorMensajes.Mensaje.Respuesta.Si, False, Me) = GestorMensajes.Mensaje.Respuesta.Si Then
                HacerHojaDeCalculo()
            End If
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try
    End Sub

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click
        Try
            HacerAyuda()
        Catch ex As Exception
            Comunes.Controles.clsMensajes.MostrarMensajeError(ex, Me)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Goes through FormClosing, so the pending-send offer or the exit confirmation still applies.
    ''' </summary>
    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    Private Sub lblProteccionDatos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblProteccionDatos.LinkClicked
        ' The clauses dialog receives this window's current title, which includes the company CIF.
        Dim frm As New frmClausulasRGPG(Me.Text)

        frm.ShowDialog(Me)
    End Sub

#End Region

End Class
