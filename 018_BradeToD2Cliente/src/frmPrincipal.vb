' Hosts the main window for editing one deposit: creating, opening, importing, saving, printing,
' changing its type, checking it, generating a presentation package and sending it. Almost every
' handler works on the current deposit held in DepositoActual and asks before discarding unsaved
' changes through one of two save prompts. Package state lives as marker files in the working
' folder's Presentacion subfolder. Generation writes DEPOSITO.XML.previo there as a baseline, and
' ComprobacionesPresentacion later compares the saved deposit and its attached documents against
' that baseline and the packaged ZIP. The title-holder (TR) assistant reads keys from the saved
' XML, edits participations in memory, clears every TR key range and writes back the keys the
' assistant returns.
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports System.Collections.Generic
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Controles
Imports BradeTo.D2.Depuracion.Formularios.GestorVisualizacion
Imports BradeTo.D2.Utiles
Imports Galvelor.GARRATRA.Controles
Imports System.Xml
Imports System.Linq

''' <summary>
''' Main form of the client; menu handlers, toolbar buttons and the Activated event all act on
''' DepositoActual, so the enabled state of the send menus is recomputed after each action that can
''' change the files on disk.
''' </summary>
Public Class frmPrincipal
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    ''' <summary>
    ''' Runs the designer setup before anything touches the menu items, then loads persistence and
    ''' assigns the menu icons.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        CargarPersistencia(New AgentePersistencia.clsAgentePersistencia())
        ' The window icon comes from the project resources, while most menu images come from the
        ' shared icon set in Util.
        Me.Icon = My.Resources.D2
        NuevoToolStripMenuItem.Image = Util.DameIcono(Iconos.Nuevo).ToBitmap
        ' The Open icon is rebuilt at 16x16 before conversion, unlike the other icons, so its
        ' bitmap matches the menu image size; the toolbar button in InicializarToolbar repeats
        ' this.
        AbrirToolStripMenuItem.Image = New Icon(Util.DameIcono(Iconos.Abrir), 16, 16).ToBitmap
        GuardarToolStripMenuItem.Image = Util.DameIcono(Iconos.Guardar).ToBitmap
        ImprimirToolStripMenuItem.Image = Util.DameIcono(Iconos.Imprimir).ToBitmap
        GenerarEnvioToolStripMenuItem.Image = My.Resources.Enviar.ToBitmap
        EnviarToolStripMenuItem.Image = My.Resources.Enviar.ToBitmap
        SalirToolStripMenuItem.Image = Util.DameIcono(Iconos.Cerrar).ToBitmap
        GestiónDeDocumentosToolStripMenuItem.Image = My.Resources.Adjuntar.ToBitmap

    End Sub


#Region "CreaciónFormulario"

    ''' <summary>
    ''' Creates a deposit through the wizard only after the user has dealt with pending changes; a
    ''' cancelled wizard leaves the current deposit unchanged.
    ''' </summary>
    Private Sub NuevoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripMenuItem.Click
        Try
            ' A False result means the user cancelled the save prompt, so nothing else happens
            ' apart from the state refresh in Finally.
            If SolicitarGuardarCambios() Then
                Dim frm As New CreacionCuest.frmWizardCreacionDeposito()
                If frm.ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Replacing DepositoActual here is what switches the whole form to the newly
                    ' created deposit.
                    DepositoActual = frm.DepositoCreado
                End If
                frm.Dispose()
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            ' The Finally block refreshes the menus even when the wizard was cancelled or failed,
            ' so their state always reflects the deposit now loaded.
            EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
            ' Last-send information is offered only when send info exists and is flagged as sent;
            ' the Nothing test must come first because AndAlso short-circuits before Enviado is
            ' read.
            InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)
            ActivarDesactivarOpcionesAsistente()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Imports data into a deposit after the save prompt; a confirmed import is followed by a full
    ''' validation pass.
    ''' </summary>
    Private Sub ImportarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportarToolStripMenuItem.Click
        Try
            If SolicitarGuardarCambios() Then
                Dim frm As New ImportacionCuest.FrmImportarDatos(True)
                If frm.ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Validation runs only on DialogResult.OK, so a cancelled import skips it.
                    FrmValidacion.ValidarDeposito()
                End If
                frm.Dispose()
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the description editor as a modal dialog; errors go to the standard error message and
    ''' the cursor is always reset.
    ''' </summary>
    Private Sub CambiarDescripciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarDescripciónToolStripMenuItem.Click
        Try
            Dim frm As New frmDescripcion()
            frm.ShowDialog()
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Opens an existing deposit through the selection dialog, validating it only when the
    ''' selection came from an import.
    ''' </summary>
    Private Sub AbrirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirToolStripMenuItem.Click
        Try
            If SolicitarGuardarCambios() Then
                Dim frm As New frmSeleccion()
                If frm.ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    If frm.EsImportacion Then
                        FrmValidacion.ValidarDeposito()
                    End If
                End If
                frm.Dispose()
            End If
        Catch exUnauthorizedAccesss As UnauthorizedAccessException
            GestorMensajes.Mensaje.MostrarExclamacion("No se tienen permisos para abrir el depósito.", "Atención", Me)

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes the current deposit and shows the selection dialog again, hiding the main window in
    ''' the meantime.
    ''' </summary>
    Private Sub CerrarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CerrarToolStripMenuItem.Click
        Try
            If SolicitarGuardarCambios() Then
                ' The form stays hidden until a deposit has been chosen, so it is never shown
                ' without a current deposit.
                Me.Visible = False
                ' Clearing DepositoActual before the dialog lets the Close below bypass the save
                ' prompt in FormClosing, whose guard tests for Nothing first.
                DepositoActual = Nothing
                Dim frm As New frmSeleccion()
                If frm.ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    If frm.EsImportacion Then
                        FrmValidacion.ValidarDeposito()
                    End If
                    Me.Visible = True
                    DepositoActual = frm.DepositoSeleccionado
                Else
                    ' Cancelling the selection closes the application window because there is no
                    ' deposit left to show.
                    Me.Close()
                End If
                frm.Dispose()
            End If
        Catch exUnauthorizedAccesss As UnauthorizedAccessException
            GestorMensajes.Mensaje.MostrarExclamacion("No se tienen permisos para abrir el depósito.", "Atención", Me)

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any close path (menu, window button, update abort) comes here; answering Cancel to the save
    ''' prompt stops the form from closing.
    ''' </summary>
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The Nothing test comes first because SolicitarGuardarCambios reads
            ' DepositoActual.HayCambios; after Cerrar has cleared the deposit, closing goes ahead
            ' without asking.
            If DepositoActual IsNot Nothing AndAlso Not Me.SolicitarGuardarCambios() Then
                e.Cancel = True
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Two-answer save prompt for steps that need the deposit saved on disk (sending, TR graph):
    ''' only Yes saves and continues, and any other answer stops the caller.
    ''' </summary>
    Private Function SolicitarGuardarCambiosContinuar() As Boolean

        If DepositoActual.HayCambios Then
            ' The False argument, compared with True in SolicitarGuardarCambios, gives the
            ' question no Cancel option, so the user must either save or abandon the step.
            Dim respuestaUsuario As Mensaje.Respuesta = Mensaje.MostrarPregunta("Antes de continuar debe guardar los cambios." & System.Environment.NewLine & "¿Desea guardar los cambios y continuar?", "Atención", Mensaje.Respuesta.Si, False, Me)
            If respuestaUsuario = Mensaje.Respuesta.Si Then
                DepositoActual.Guardar()
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Three-answer save prompt used before replacing or closing the deposit: Yes saves and
    ''' continues, No continues without saving, Cancel returns False so the caller aborts.
    ''' </summary>
    Private Function SolicitarGuardarCambios() As Boolean
        ' Si hay algún cambio...
        If DepositoActual.HayCambios Then
            ' Se pregunta al usuario si desea guardar.
            ' Si se confirma la información se guarda;
            ' si se responde que no, se continúa sin guardar.
            Dim respuestaUsuario As Mensaje.Respuesta = Mensaje.MostrarPregunta("¿Desea guardar los cambios?", "Atención", Mensaje.Respuesta.Si, True, Me)
            ' Example: with changes pending, Yes calls Guardar and returns True; No returns True
            ' with the changes left unsaved; Cancel returns False.
            If respuestaUsuario = Mensaje.Respuesta.Si Then
                DepositoActual.Guardar()
                Return True
            ElseIf respuestaUsuario = Mensaje.Respuesta.No Then
                ' Continuing without saving is allowed here, unlike
                ' SolicitarGuardarCambiosContinuar, because the caller is about to discard or
                ' replace this deposit.
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Saves the current deposit; the toolbar Save button is wired to this same handler.
    ''' </summary>
    Private Sub GuardarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripMenuItem.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            DepositoActual.Guardar()
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Changes the deposit's subtype by building a fresh deposit that copies the header data, then
    ''' recalculating keys and dropping attached temporary documents the new type cannot keep.
    ''' </summary>
    Private Sub CambiarElTipoDelFormularioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarElTipoDelFormularioToolStripMenuItem.Click
        Try
            If SolicitarGuardarCambios() Then
                Dim frm As New CambioTipo.FrmCambioTipo()
                ' The dialog receives the current subtype and memory mode so it can show what is
                ' being changed.
                frm.TipoAntiguo = DepositoActual.SubTipo
                frm.MemoriaAntiguo = DepositoActual.MemoriaNormalizada

                If frm.ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    'Se crea un depósito nuevo con los datos del actual y el nuevo tipo
                    Dim depositoNuevo As New Deposito()
                    ' Only these header fields are copied; the subtype and the normalized-memory
                    ' flag come from the dialog instead.
                    depositoNuevo.Nombre = DepositoActual.Nombre
                    depositoNuevo.CIF = DepositoActual.CIF
                    depositoNuevo.Descripcion = DepositoActual.Descripcion
                    depositoNuevo.SubTipo = frm.TipoNuevo
                    depositoNuevo.EjercicioDeposito = DepositoActual.EjercicioDeposito
                    depositoNuevo.EjercicioMetadatos = DepositoActual.EjercicioMetadatos
                    depositoNuevo.MemoriaNormalizada = frm.MemoriaNuevo
                    ' Recalculation order: form values load first, then header-dependent keys, the
                    ' SR keys and the memory keys, each step working on the values set before it.
                    depositoNuevo.CargarFormulValor(False, Nothing)
                    depositoNuevo.CalculaClavesDependientesCabecera()
                    depositoNuevo.RellenaNuevasClavesSR()
                    depositoNuevo.CalculaClavesMemoria()
                    ' Marking the new deposit as modified makes HayCambios true, so the save
                    ' prompts will offer to store it under the new type.
                    depositoNuevo.MarcarComoModificado()
                    DepositoActual = depositoNuevo

                    ' A free-form memory document is dropped when the memory becomes normalized or
                    ' the subtype is ConsolidadoESEF; the message wording depends on which of the
                    ' two applies.
                    If depositoNuevo.MemoriaNormalizada OrElse depositoNuevo.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF Then
                        If depositoNuevo.ExisteFicheroTMP("MEMORIA", True) Then
                            depositoNuevo.EliminarFicheroTMP("MEMORIA", True)
                            Dim sMsg As String = "El depósito tenía asociado un documento de memoria que se ha" & vbCrLf
                            If depositoNuevo.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF Then
                                sMsg = sMsg & "eliminado debido a que ahora la memoria debe estar" & vbCrLf
                                sMsg = sMsg & "en el documento ESEF."
                            Else
                                sMsg = sMsg & "eliminado debido a que ahora la memoria es normalizada."
                            End If
                            Mensaje.MostrarExclamacion(sMsg, "Atención", Me)
                        End If
                    End If

                    ' Switching to plain Consolidado removes any ESEF document, since that subtype
                    ' keeps its information in normalized form.
                    If depositoNuevo.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso depositoNuevo.ExisteFicheroTMP("ESEF", True) Then
                        depositoNuevo.EliminarFicheroTMP("ESEF", True)
                        Mensaje.MostrarExclamacion("El depósito tenía asociado un documento ESEF que se ha" & vbCrLf &
                                                   "eliminado debido a que ahora la información está normalizada.", "Atención", Me)
                    End If

                    ' An ISPXP document is kept only when the new deposit reports TieneISPXP.
                    If depositoNuevo.ExisteFicheroTMP("ISPXP", True) AndAlso Not depositoNuevo.TieneISPXP Then
                        depositoNuevo.EliminarFicheroTMP("ISPXP", True)
                        Mensaje.MostrarExclamacion("El depósito tenía asociado un documento ISPXP que se ha" & vbCrLf &
                                                   "eliminado debido a que el nuevo tipo de depósito no admite este documento.", "Atención", Me)
                    End If

                    ' Runs the deposit tests so validation results match the new subtype at once.
                    depositoNuevo.EjecutarTest(True)
                End If
                frm.Dispose()
            End If
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "ComprobacionesMemoriaDocumentos"

    ''' <summary>
    ''' Runs the deposit tests on demand, showing a wait cursor while they run.
    ''' </summary>
    Private Sub ComprobarValidacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarValidacionesToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            DepositoActual.EjecutarTest(True)
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Close goes through FormClosing, so the save prompt still applies when leaving from this menu
    ''' item.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the document manager, then recalculates every key group the attached documents can
    ''' affect.
    ''' </summary>
    Private Sub GestionDeDocumentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GestiónDeDocumentosToolStripMenuItem.Click
        Try

            Dim frm As New Documentos.frmGestionDocumentos()
            frm.ShowDialog(Me)

            ' The order matters: document keys first, then memory and portfolio-model keys, and
            ' the autocalculated keys last because they can depend on the earlier groups.
            DepositoActual.CalculaClavesDependientesDocumentos()

            'Los docs afectan tb a la memoria y a la div. automática
            DepositoActual.CalculaClavesMemoria()
            DepositoActual.CalculaClavesModeloAutoCartera()

            'Las claves autocalculadas (ej. Existe memoria) pueden variar....
            DepositoActual.CalculaClavesAutocalculadas()

            frm.Dispose()

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Generates the presentation package: commits the field being edited, deals with any earlier
    ''' package, runs the send checks, then runs the generation dialog and records the deposit XML
    ''' it was built from.
    ''' </summary>
    Private Sub GenerarEnvioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerarEnvioToolStripMenuItem.Click
        Try
            ' If the value in the active field cannot be stored, generation stops so the package
            ' never misses the latest edit.
            If DepositoActual.ControlDepuracion IsNot Nothing Then
                If Not DepositoActual.ControlDepuracion.GuardaValorCampoActivo() Then
                    Exit Sub
                End If
            End If

            ' PathTrabajo is concatenated without a separator, so its result must already end with
            ' a path separator for this folder path to be correct.
            Dim sDirBaseEnvio As String = DepositoActual.PathTrabajo() & "Presentacion\"

            ' True only when a fingerprint and a baseline XML exist and Presentado.txt does not,
            ' i.e. a package was generated and not yet sent.
            If Generada_Presentacion(True) Then

                Dim sFechaHuella As String = "", sVersionHuella As String = ""
                ' Arguments go in the method's order (fingerprint first, date second), so
                ' sVersionHuella receives the first line of Huella.txt and sFechaHuella its
                ' creation time.
                OntenerDatosHuella(sVersionHuella, sFechaHuella)

                ' The default answer is No, so confirming the prompt without choosing keeps the
                ' existing package.
                Dim res = Mensaje.MostrarPregunta("Se ha generado el depósito digital (" & sFechaHuella & ") con" + vbCrLf +
                                                  "la certificación de la huella " & sVersionHuella & vbCrLf &
                                                  "y no se ha efectuado su presentación." & vbCrLf + vbCrLf +
                                                  "¿Desea volver a generar otro depósito digital y otra certificación de la huella diferente?" & vbCrLf & vbCrLf,
                                                  "Atención",
                                                  Mensaje.Respuesta.No, False, Me)

                ' Regenerating empties the presentation folder first so no file from the old
                ' package survives into the new one.
                If res = Mensaje.Respuesta.Si Then
                    For Each f As String In IO.Directory.GetFiles(sDirBaseEnvio)
                        ' The test runs on the upper-cased full path, so a Thumbs.db in any letter
                        ' case is left in place and everything else is deleted.
                        If Not f.ToUpper.EndsWith("THUMBS.DB") Then
                            IO.File.Delete(f)
                        End If
                    Next
                    EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
                    InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)
                Else
                    Exit Sub
                End If

            Else

                ' When there is no pending package, any leftover files (for example from a package
                ' already marked as presented) are cleared before a new one is built.
                If IO.Directory.Exists(sDirBaseEnvio) Then  ' Vacía el directorio
                    For Each f As String In IO.Directory.GetFiles(sDirBaseEnvio)
                        If Not f.ToUpper.EndsWith("THUMBS.DB") Then
                            IO.File.Delete(f)
                        End If
                    Next
                End If
                EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
                InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)
            End If
            ' Any failed or cancelled check ends generation with the folder empty and the send
            ' menus already refreshed.
            If Not ComprobacionesEnvio() Then
                Exit Sub
            End If


            ' The folder is created only when missing and then given user permissions through
            ' Utiles.Ficheros.
            If Not IO.Directory.Exists(sDirBaseEnvio) Then
                IO.Directory.CreateDirectory(sDirBaseEnvio)
                Utiles.Ficheros.DarPermisosUsuariosDir(sDirBaseEnvio)
            End If

            ' 1. Generar Envío
            Dim frm As New GeneracionEnvio.FrmGeneracionEnvio(GeneracionEnvio.FrmGeneracionEnvio.enumTipoEnvio.Generar, DepositoActual.TieneCAC, "")
            ' The generation dialog is modal, so the copy and ZIP check below run after it has
            ' finished.
            frm.ShowDialog(Me)
            frm.Dispose()

            ' 2. Copia XML TEMP en el directorio de presentacion con nombre previo
            IO.File.Copy(DepositoActual.PathTrabajo() & "DEPOSITO.XML", sDirBaseEnvio & "DEPOSITO.XML.previo", True)

            ' 3. Si no se ha generado el ZIP de presentación se vacía el directorio de presentación
            If GeneracionEnvio.clsGeneracionEnvio.ObtenerFicheroZIP_Presentacion() = "" Then
                ' Without a ZIP the folder is emptied, which also removes the DEPOSITO.XML.previo
                ' just copied, so Generada_Presentacion reports no package.
                For Each f As String In IO.Directory.GetFiles(DepositoActual.PathTrabajo() & "Presentacion\")
                    If Not f.ToUpper.EndsWith("THUMBS.DB") Then
                        IO.File.Delete(f)
                    End If
                Next
            End If
            EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
            InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try

    End Sub

#Region "EnvíoPresentación"
    ''' <summary>
    ''' Sends the generated package, first warning when the deposit has changed since the package
    ''' was built.
    ''' </summary>
    Private Sub EnviarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnviarToolStripMenuItem.Click
        Try

            Dim sFechaHuella As String = "", sVersionHuella As String = ""
            ' Read before the checks so both the warning and the send dialog can quote the
            ' fingerprint and its date.
            OntenerDatosHuella(sVersionHuella, sFechaHuella)

            ' A False result covers both a changed deposit and a missing baseline or ZIP; either
            ' way the user may still choose to send the older package, with No as the default.
            If Not ComprobacionesPresentacion() Then
                Dim sMsg As String = "El depósito digital generado el (" & sFechaHuella & ") con huella " & sVersionHuella & vbCrLf
                sMsg = sMsg & "no coincide con el depósito digital actual." & vbCrLf + vbCrLf
                sMsg = sMsg & "¿Desea enviar el depósito digital generado el (" & sFechaHuella & ") con huella " & sVersionHuella & " ?" & vbCrLf + vbCrLf

                Dim res = Mensaje.MostrarPregunta(sMsg,
                                     "Atención",
                                     Mensaje.Respuesta.No, False, Me)
                If res <> Mensaje.Respuesta.Si Then Exit Sub
            End If

            ' The fingerprint text is passed to the send dialog along with whether the deposit has
            ' CAC.
            Dim frm As New GeneracionEnvio.FrmGeneracionEnvio(GeneracionEnvio.FrmGeneracionEnvio.enumTipoEnvio.Enviar, DepositoActual.TieneCAC, sVersionHuella)
            ' Presentado.txt is written only when the send dialog returns Cancel.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                Dim oSW As System.IO.StreamWriter
                ' Presentado.txt holds the fingerprint date on the first line and the fingerprint
                ' on the second; its presence makes Generada_Presentacion(True) report no pending
                ' package.
                oSW = System.IO.File.CreateText(DepositoActual.PathTrabajo() & "Presentacion\Presentado.txt")
                oSW.Write(sFechaHuella & vbCrLf & sVersionHuella)
                oSW.Close()
            End If
            frm.Dispose()

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
            InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)

        End Try
    End Sub

    ''' <summary>
    ''' Runs the pre-generation checks in order and stops at the first one the user does not wave
    ''' through.
    ''' </summary>
    Private Function ComprobacionesEnvio() As Boolean
        ' Tests run first so the envelope validation below sees current results.
        DepositoActual.EjecutarTest(True)

        Dim oEnvio As New GeneracionEnvio.clsGeneracionEnvio()
        ' A failed envelope validation is final: its message is shown and no override is offered.
        If Not oEnvio.ValidarEnvio() Then
            Mensaje.MostrarExclamacion(oEnvio.MsgError, "Atención", Me)
            Return False
        End If

        ' Called with False it only checks; the True call further down fills the empty free-text
        ' pages.
        If Not oEnvio.MemoriaTextoLibreLlena(False) Then

            Dim res = Mensaje.MostrarPregunta("No se han rellenado algunas páginas de descripciones de texto libre de la memoria normalizada." & vbCrLf & vbCrLf &
                                              "Se van a rellenar automáticamente con el texto NO HAY ANOTACIONES, ¿desea continuar?" & vbCrLf + vbCrLf,
                                                "Atención",
                                                Mensaje.Respuesta.Si, False, Me)
            ' Here Yes is the default and there is no Cancel; No stops generation and Yes fills
            ' the blanks and continues.
            If res = Mensaje.Respuesta.No Then
                Return False
            ElseIf res = Mensaje.Respuesta.Si Then
                oEnvio.MemoriaTextoLibreLlena(True)
            End If
        End If

        ' The deposit's default property returns the value stored under a key; the result is
        ' Correcto, NO_Rellenado or another state the message calls incorrect.
        Dim oCorreoEmpresa = oEnvio.CorreoElectronicoLlenoYValido(DepositoActual("C1037"))
        If oCorreoEmpresa <> GeneracionEnvio.clsGeneracionEnvio.ECorreoElectronico.Correcto Then

            Dim sMsg As String
            If oCorreoEmpresa = GeneracionEnvio.clsGeneracionEnvio.ECorreoElectronico.NO_Rellenado Then
                sMsg = "El correo electrónico de la empresa no se ha rellenado." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea cumplimentar el correo electrónico de la empresa?" & vbCrLf + vbCrLf
            Else
                sMsg = "El correo electrónico de la empresa es incorrecto." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea corregir el correo electrónico de la empresa?" & vbCrLf + vbCrLf
            End If

            Dim res = Mensaje.MostrarPregunta(sMsg,
                                                "Atención",
                                                Mensaje.Respuesta.Si, True, Me)
            ' The pattern for every check below: Cancel stops, Yes jumps to the field and stops so
            ' the user can fix it, and No passes this check and moves on.
            If res = Mensaje.Respuesta.Cancelar Then
                Return False
            ElseIf res = Mensaje.Respuesta.Si Then
                ' The form id from DameFormulValor and the key name tell the viewer which field to
                ' focus.
                Dim formulValor = DepositoActual.DameFormulValor()
                DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C1037")
                Return False
            End If
        End If

        ' Same pattern for the second email key; this message also explains that the address is
        ' used for notifications.
        oCorreoEmpresa = oEnvio.CorreoElectronicoLlenoYValido(DepositoActual("C8081209"))
        If oCorreoEmpresa <> GeneracionEnvio.clsGeneracionEnvio.ECorreoElectronico.Correcto Then

            Dim sMsg As String
            If oCorreoEmpresa = GeneracionEnvio.clsGeneracionEnvio.ECorreoElectronico.NO_Rellenado Then
                sMsg = "El correo electrónico del presentante no se ha rellenado." & vbCrLf
            Else
                sMsg = "El correo electrónico del presentante es incorrecto." & vbCrLf
            End If
            sMsg = sMsg & "Tenga en cuenta que este campo es utilizado para emitir las notificaciones" & vbCrLf
            sMsg = sMsg & "telemáticamente aunque su presentación se haga mediante disquete o CD-ROM." & vbCrLf + vbCrLf
            If oCorreoEmpresa = GeneracionEnvio.clsGeneracionEnvio.ECorreoElectronico.NO_Rellenado Then
                sMsg = sMsg & "Antes de continuar, ¿desea cumplimentar el correo electrónico del presentante?" & vbCrLf + vbCrLf
            Else
                sMsg = sMsg & "Antes de continuar, ¿desea corregir el correo electrónico del presentante?" & vbCrLf + vbCrLf
            End If
            Dim res = Mensaje.MostrarPregunta(sMsg,
                                                "Atención",
                                                Mensaje.Respuesta.Si, True, Me)
            If res = Mensaje.Respuesta.Cancelar Then
                Return False
            ElseIf res = Mensaje.Respuesta.Si Then
                Dim formulValor = DepositoActual.DameFormulValor()
                DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C8081209")
                Return False
            End If
        End If

        ' ¿CP de la empresa = RegistroCapitalSocial?
        If Not oEnvio.CodigoPostal_y_CodigoRegistro_Iguales() Then

            ' Postal code and registry code must fall in the same province; Yes jumps to the key
            ' given to SituarCampo here.
            Dim sMsg As String
            sMsg = "El código postal de la empresa y el código de Registro no corresponden a la misma provincia." & vbCrLf + vbCrLf
            sMsg = sMsg & "Antes de continuar, ¿desea revisar los valores de código postal de la empresa y el código de Registro?" & vbCrLf + vbCrLf


            Dim res = Mensaje.MostrarPregunta(sMsg,
                                                "Atención",
                                                Mensaje.Respuesta.Si, True, Me)
            If res = Mensaje.Respuesta.Cancelar Then
                Return False
            ElseIf res = Mensaje.Respuesta.Si Then
                Dim formulValor = DepositoActual.DameFormulValor()
                DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C1025")
                Return False
            End If
        End If

        'Comprobaciones de titularidad real, salvo en Consolidado y ESEF
        If DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF AndAlso DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ESEF Then
            ' This block is skipped for Consolidado, ConsolidadoESEF and ESEF; for other subtypes
            ' the change date may not be later than today.
            If oEnvio.FechaCambioDatosTRSuperiorActual() Then

                Dim sMsg As String
                sMsg = "La Fecha en la que debe reputarse que se ha producido el cambio de los datos, es superior a la del día en curso." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea revisar el valor de la Fecha en la que debe reputarse que se ha producido el cambio de los datos?" & vbCrLf + vbCrLf

                Dim res = Mensaje.MostrarPregunta(sMsg,
                                                    "Atención",
                                                    Mensaje.Respuesta.Si, True, Me)
                If res = Mensaje.Respuesta.Cancelar Then
                    Return False
                ElseIf res = Mensaje.Respuesta.Si Then
                    Dim formulValor = DepositoActual.DameFormulValor()
                    DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C8234002")
                    Return False
                End If
            End If
            ' A second date rule on the same field; both checks jump to the same key when the user
            ' chooses to revise.
            If oEnvio.FechaCambioDatosTRInferiorFechaCierre() Then

                Dim sMsg As String
                sMsg = "La Fecha en la que debe reputarse que se ha producido el cambio de los datos debe ser la de la aprobación de las cuentas a que se refiere la certificación de las mismas." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea revisar el valor de la Fecha en la que debe reputarse que se ha producido el cambio de los datos?" & vbCrLf + vbCrLf

                Dim res = Mensaje.MostrarPregunta(sMsg,
                                                    "Atención",
                                                    Mensaje.Respuesta.Si, True, Me)
                If res = Mensaje.Respuesta.Cancelar Then
                    Return False
                ElseIf res = Mensaje.Respuesta.Si Then
                    Dim formulValor = DepositoActual.DameFormulValor()
                    DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C8234002")
                    Return False
                End If
            End If

            'Las sociedades intervinientes en la cadena de control no pueden ser la sociedad que deposita
            Dim sClaveId As String = ""
            ' sClaveId is passed ByRef and filled with the key of the offending entry, so Yes
            ' jumps directly to it.
            If oEnvio.SociedadDepositaIntervinienteSiMisma(sClaveId) Then

                Dim sMsg As String
                sMsg = "La sociedad que deposita no puede formar parte de la cadena de control." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea revisar el valor de los identificadores de la tabla III. Detalle de las sociedades que intervienen en la cadena de control?" & vbCrLf + vbCrLf

                Dim res = Mensaje.MostrarPregunta(sMsg,
                                                    "Atención",
                                                    Mensaje.Respuesta.Si, True, Me)
                If res = Mensaje.Respuesta.Cancelar Then
                    Return False
                ElseIf res = Mensaje.Respuesta.Si Then
                    Dim formulValor = DepositoActual.DameFormulValor()
                    DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, sClaveId)
                    Return False
                End If
            End If
        End If

        ' Modelo autocartera no obligatorio para Consolidado
        If DepositoActual("C8080809") <> "1" Then
            ' The portfolio-model warning appears when the key tested above is not "1" and the
            ' subtype is not one of the three consolidated or ESEF types.
            If DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado AndAlso DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF AndAlso DepositoActual.SubTipo <> BradeTo.D2.Comunes.DataSets.SubtipoCuest.Subtipos.ESEF Then

                Dim sMsg As String
                sMsg = "No se ha rellenado/adjuntado modelo informativo sobre acciones o" & vbCrLf
                sMsg = sMsg & "participaciones propias. Este documento es de carácter obligatorio" & vbCrLf
                sMsg = sMsg & "para las sociedades de capital (Anónimas, de Responsabilidad Limitada," & vbCrLf
                sMsg = sMsg & "Comanditarias por acciones, etc.) según se establece en el apartado" & vbCrLf
                sMsg = sMsg & "II.1.2.1 del Anexo II de la Orden Ministerial JUS/206/2009 de 28 de Enero." & vbCrLf + vbCrLf
                sMsg = sMsg & "Antes de continuar, ¿desea cumplimentar dicho modelo?" & vbCrLf + vbCrLf

                Dim res = Mensaje.MostrarPregunta(sMsg,
                                                    "Atención",
                                                    Mensaje.Respuesta.Si, True, Me)
                If res = Mensaje.Respuesta.Cancelar Then
                    Return False
                ElseIf res = Mensaje.Respuesta.Si Then
                    Dim formulValor = DepositoActual.DameFormulValor()
                    DepositoActual.ControlDepuracion.NetTramitNet.SituarCampo(formulValor.IdFormul, "C8009050")
                    Return False
                End If
            End If
        End If

        ' The deposit must be saved before generation; declining the save ends the checks.
        If Not SolicitarGuardarCambiosContinuar() Then Return False

        ' - al enviar de verdad hay que eliminar ficheros sobrantes
        DepositoActual.EliminarFicherosTipadosSobrantes()

        'ULTIMA COMPROBACIÓN:
        'Se comprueba que el depósito no contenga errores bloqueantes
        Me.Cursor = Cursors.WaitCursor
        ' A deposit with blocking errors fails the last check; the cursor is reset on both
        ' outcomes because no Finally protects it.
        If Not FrmValidacion.ValidarDeposito() Then
            Me.Cursor = Cursors.Default
            Return False
        Else
            Me.Cursor = Cursors.Default
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the current deposit matches the one the package was built from: same
    ''' header fields, same keys (three excepted) and identical attached documents.
    ''' </summary>
    Public Function ComprobacionesPresentacion() As Boolean
        DepositoActual.EjecutarTest(True)

        Dim oEnvio As New GeneracionEnvio.clsGeneracionEnvio()
        ' An envelope validation failure returns False with no message, so the caller's warning
        ' covers it.
        If Not oEnvio.ValidarEnvio() Then Return False

        'comprueba es enviar el mismo depósito del que se generó ultima vez sin que haya cambiado nada
        'se compara lo que hay en DepositoActual con el Deposito.xml generado con la huella

        ' guardo cambios si hubiera
        DepositoActual.Guardar()


        ' lee del disco el digital generado anteriormente y lee las claves
        Dim oXMLAnt As New XmlDocument()
        ' Two documents are loaded: the baseline copied at generation time and the current
        ' DEPOSITO.XML just saved.
        Dim oXMLDep As New XmlDocument()
        ' The baseline is compared against DEPOSITO.XML read from disk, which is why the deposit
        ' is saved first.
        Dim sFicheroDepositoPrev = DepositoActual.PathTrabajo() & "Presentacion\DEPOSITO.XML.previo"

        'si no está el digital previo es que no está generado
        If Not System.IO.File.Exists(sFicheroDepositoPrev) Then
            ' No baseline means no package was generated, which counts as a mismatch.
            Return False
        End If


        ' Both XML files go through ConsultarXML with identical flags so their key dictionaries
        ' are directly comparable.
        oXMLAnt.Load(sFicheroDepositoPrev)
        ' Se consultan las claves del documento XML generado anteriormente
        Dim infoClavesDB As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Nothing
        ' A Nothing result is not checked here, so the header comparisons below rely on
        ' ConsultarXML returning an object.
        infoClavesDB = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(oXMLAnt, True, False, False, False, False, False)

        'lee las claves de la actual
        oXMLDep.Load(DepositoActual.PathTrabajo() & "DEPOSITO.XML")
        ' Se consultan las claves del documento XML actual
        Dim infoClavesActual As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Nothing
        ' The current keys are extracted with the same flags as the baseline keys.
        infoClavesActual = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(oXMLDep, True, False, False, False, False, False)

        ' si dif claves cab. ya no va bien
        If infoClavesActual.CIF <> infoClavesDB.CIF Then
            ' Each header field must match exactly; the first difference returns False.
            Return False
        End If
        If infoClavesActual.RazonSocial <> infoClavesDB.RazonSocial Then
            Return False
        End If
        If infoClavesActual.Descripcion <> infoClavesDB.Descripcion Then
            Return False
        End If
        If infoClavesActual.TipoCuestionario <> infoClavesDB.TipoCuestionario Then
            Return False
        End If
        If infoClavesActual.IdiomaCuestionario <> infoClavesDB.IdiomaCuestionario Then
            Return False
        End If
        If infoClavesActual.MemoriaNormalizada <> infoClavesDB.MemoriaNormalizada Then
            Return False
        End If
        If infoClavesActual.EjercicioDepos <> infoClavesDB.EjercicioDepos Then
            Return False
        End If

        ' Dictionary keys have no "C" prefix; it is added only to compare against the three
        ' excluded key names.
        Dim sClave As String
        ' First pass: every current key, apart from the excluded ones, must exist in the baseline
        ' with the same value.
        For Each kvClave As KeyValuePair(Of String, String) In infoClavesActual.Claves
            ' Example: key "8081210" becomes "C8081210" and is skipped, so a change in it alone
            ' never invalidates the package.
            sClave = "C" + kvClave.Key

            ' These three keys may differ between baseline and current deposit without forcing a
            ' mismatch.
            If sClave <> "C8081210" AndAlso sClave <> "C8081220" AndAlso sClave <> "C8092000" Then

                ' Example: current "1037"="a" with baseline "1037"="b" returns False, as does a
                ' current key absent from the baseline.
                If infoClavesDB.Claves.ContainsKey(kvClave.Key) Then
                    If infoClavesDB.Claves(kvClave.Key) <> kvClave.Value Then
                        Return False
                    End If
                Else
                    Return False
                End If

            End If

        Next

        ' Second pass catches keys that existed at generation and have since been removed.
        For Each kvClaveDB As KeyValuePair(Of String, String) In infoClavesDB.Claves
            ' Only keys missing from the current deposit matter here; keys present in both were
            ' compared in the first pass.
            If Not infoClavesActual.Claves.ContainsKey(kvClaveDB.Key) Then
                sClave = "C" + kvClaveDB.Key


                ' A removed key counts as a change unless it is one of the three excluded keys.
                If sClave <> "C8081210" AndAlso sClave <> "C8081220" AndAlso sClave <> "C8092000" Then
                    Return False
                End If
            End If
        Next


        ' An empty result means no ZIP was produced, so there is nothing to compare documents
        ' against.
        Dim sFicheroZip As String = GeneracionEnvio.clsGeneracionEnvio.ObtenerFicheroZIP_Presentacion()
        ' Returns False so the send warning is shown.
        If sFicheroZip = "" Then
            Return False
        End If


        ' 5. Descomprimir previo a memoria
        Dim streamZip As IO.FileStream = New IO.FileStream(sFicheroZip, IO.FileMode.Open, IO.FileAccess.Read)
        ' The archive is unpacked into a dictionary of entry name to bytes; nothing is written to
        ' disk.
        Dim dicContenidoFicheroCifradoPrevio As Dictionary(Of String, Byte())
        ' The Finally closes the stream even when decompression throws.
        Try
            ' Comprimir.DescomprimirEnMemoria builds the dictionary from the open read-only
            ' stream.
            dicContenidoFicheroCifradoPrevio = Comprimir.DescomprimirEnMemoria(streamZip)
        Finally
            ' Closing here releases the ZIP file before the hashes are computed.
            streamZip.Close()
        End Try


        Dim sSinCifrarDocActual As String
        Dim sSinCifrarDocPrevio As String
        ' Each packaged entry is matched by name against the file of the same name in the working
        ' Documentos folder.
        For Each ficheroEnvio As String In dicContenidoFicheroCifradoPrevio.Keys  ' Recorre los ficheros del paquete
            ' DEPOSITO.XML, DEPOSITO.XBRL and entries starting with OTROS are not hashed; every
            ' other entry must carry one of the known prefixes.
            If ficheroEnvio.ToUpper() <> "DEPOSITO.XML".ToUpper() AndAlso ficheroEnvio.ToUpper() <> "DEPOSITO.XBRL" AndAlso Not ficheroEnvio.ToUpper().StartsWith("OTROS") Then
                ' Se ignoran DEPOSITO.XML y DEPOSITO.XBRL y Otros

                If ficheroEnvio.ToUpper().StartsWith("GESTION") OrElse ficheroEnvio.ToUpper().StartsWith("MEMORIA") OrElse ficheroEnvio.ToUpper().StartsWith("ACCIONES") OrElse ficheroEnvio.ToUpper().StartsWith("SICAV") OrElse ficheroEnvio.ToUpper().StartsWith("AUDITORIA") OrElse ficheroEnvio.ToUpper().StartsWith("CONVOCATORIA") OrElse ficheroEnvio.ToUpper().StartsWith("NOFINANCIERA") OrElse ficheroEnvio.ToUpper().StartsWith("TITULARREAL") OrElse ficheroEnvio.ToUpper().StartsWith("NOFINANCIERA") OrElse ficheroEnvio.ToUpper().StartsWith("ESEF") OrElse ficheroEnvio.ToUpper().StartsWith("ISPXP") Then
                    ' Estos ficheros sí hay que comprobarlos

                    sSinCifrarDocPrevio = CalculoSHA256.ObtnerSHA256Base64_Byte(dicContenidoFicheroCifradoPrevio(ficheroEnvio))

                    'Tiene que estar porque estaba en el paquete
                    If New IO.FileInfo(DepositoActual.PathTrabajo() + "Documentos\" + ficheroEnvio).Exists Then
                        ' Se comprueba el hash del fichero original
                        sSinCifrarDocActual = CalculoSHA256.ObtnerSHA256Base64(DepositoActual.PathTrabajo() + "Documentos\" + ficheroEnvio)
                        ' The SHA-256 of the packaged bytes and of the file on disk are compared
                        ' as Base64 strings, so a one-byte edit to an attachment returns False.
                        If sSinCifrarDocActual <> sSinCifrarDocPrevio Then
                            Return False
                        End If

                    Else
                        ' An entry in the package with no matching file in Documentos means the
                        ' document was removed after generation.
                        Return False
                    End If

                Else
                    ' An entry with an unknown prefix is treated as a mismatch.
                    Return False ' Los documentos tienen que ser conocidos
                End If

            End If
        Next

        ' Reached only when the header, the keys and every checked document matched.
        Return True

    End Function
#End Region

    ''' <summary>
    ''' Reports whether a generated package is waiting in the presentation folder; with bControl
    ''' set, a package already marked as presented counts as none.
    ''' </summary>
    Private Function Generada_Presentacion(Optional ByVal bControl As Boolean = False) As Boolean
        ' Only the generation path passes True; menu refreshes call with False, so Enviar stays
        ' enabled even after Presentado.txt exists.
        If bControl Then
            Dim fi As New System.IO.FileInfo(DepositoActual.PathTrabajo() + "Presentacion\Presentado.txt")
            If fi.Exists Then
                Return False
            End If
        End If


        ' Both the fingerprint file and the XML baseline are required.
        Dim fiHuella As New System.IO.FileInfo(DepositoActual.PathTrabajo() + "Presentacion\Huella.txt")

        ' Example: Huella.txt present but DEPOSITO.XML.previo missing returns False.
        If fiHuella.Exists Then
            Dim fiDepositoPrevio As New System.IO.FileInfo(DepositoActual.PathTrabajo() + "Presentacion\DEPOSITO.XML.previo")

            ' With both files present the package is considered generated.
            If fiDepositoPrevio.Exists Then
                Return True
            End If

        End If
        ' Any missing file leads here.
        Return False
    End Function

    ''' <summary>
    ''' Fills the fingerprint from the first line of Huella.txt and the date from the file's
    ''' creation time.
    ''' </summary>
    Public Sub OntenerDatosHuella(ByRef Huella As String, ByRef FechaHuella As String)
        Dim fiHuella As New System.IO.FileInfo(DepositoActual.PathTrabajo() + "Presentacion\Huella.txt")

        If fiHuella.Exists Then


            ' OpenText reads the file as UTF-8 text; only the first line is used.
            Dim oSR = fiHuella.OpenText()
            Huella = oSR.ReadLine()
            oSR.Close()
            ' The date comes from the file's creation time, formatted with the current culture by
            ' ToString, not from the file contents.
            FechaHuella = fiHuella.CreationTime.ToString()

        Else
            ' Both outputs get a readable placeholder when the file is missing, so the messages
            ' that quote them stay meaningful.
            Huella = "<no existe fichero Huella.txt>"
            FechaHuella = "<no existe fichero Huella.txt>"
        End If

    End Sub


    ''' <summary>
    ''' Printing scope depends on the memory mode: questionnaire only for normalized memory,
    ''' everything otherwise.
    ''' </summary>
    Private Sub ImprimirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem.Click
        Try

            ' The second argument is the same True in both branches.
            If DepositoActual.MemoriaNormalizada Then
                DepositoActual.Imprimir(usrDepuracion.TipoDeImpresion.Cuestionario, True)
            Else
                DepositoActual.Imprimir(usrDepuracion.TipoDeImpresion.Todo, True)
            End If

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the splash form as a modal about box.
    ''' </summary>
    Private Sub AcercaDeD2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeD2ToolStripMenuItem.Click
        Dim frmInfo As New frmSplash()
        frmInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Refreshes the send menus and TR options whenever the window regains focus, since modal
    ''' dialogs and other programs may have changed the files.
    ''' </summary>
    Private Sub frmPrincipal_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        EnviarToolStripMenuItem.Enabled = Generada_Presentacion()
        InfoUltimoEnvioToolStripMenuItem.Enabled = (DepositoActual.InfoEnvio IsNot Nothing AndAlso DepositoActual.InfoEnvio.Enviado)
        ActivarDesactivarOpcionesAsistente()
    End Sub

    ''' <summary>
    ''' Adjusts the viewer once on load: swaps in the custom toolbar buttons and hides the Memoria
    ''' tree node when the memory is not normalized.
    ''' </summary>
    Private Sub frmPrincipal_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        InicializarToolbar()

        ' Removing the node keeps users out of the normalized memory pages that a non-normalized
        ' deposit does not use.
        If Not DepositoActual.MemoriaNormalizada Then
            DepositoActual.ControlDepuracion.NetTramitNet.EliminarNodoArbol("Memoria")
        End If

        ActivarDesactivarOpcionesAsistente()
    End Sub

    ''' <summary>
    ''' Shows the TR graph, TR assistant and separator only when the deposit has TR, and subscribes
    ''' to the deposit's request to open the assistant.
    ''' </summary>
    Private Sub ActivarDesactivarOpcionesAsistente()

        ' Without TR the items are hidden but any earlier subscription is left as it is.
        If DepositoActual.TieneTR Then
            VerGrafoTRToolStripMenuItem.Visible = True
            VerGrafoTRToolStripMenuItem.Text = "Ver Grafo TR"
            ToolStripAsistenteTR.Visible = True
            ToolStripAsistenteTR.Text = "Asistente TR"
            SeparacionMenuGrafoToolStripMenuItem.Visible = True
            ' Removing before adding keeps one subscription even though Activated calls this
            ' repeatedly; RemoveHandler does nothing when the handler is not attached.
            RemoveHandler DepositoActual.MostrarAsistenteTR, AddressOf MostrarAsistenteTR
            AddHandler DepositoActual.MostrarAsistenteTR, AddressOf MostrarAsistenteTR
        Else
            VerGrafoTRToolStripMenuItem.Visible = False
            ToolStripAsistenteTR.Visible = False
            SeparacionMenuGrafoToolStripMenuItem.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Replaces the viewer toolbar's own print and preview buttons with four buttons wired to this
    ''' form's menu handlers.
    ''' </summary>
    Private Sub InicializarToolbar()
        ' The toolbar belongs to the embedded Depuracion control; its items are looked up by name.
        Dim tb = Me.Depuracion.ToolbarVisor
        Dim btnImprimir = tb.Items("btnImprimir")
        ' Both built-in print buttons are removed so printing goes through
        ' ImprimirToolStripMenuItem_Click, which picks the scope.
        tb.Items.Remove(btnImprimir)
        Dim btnVistaPrevia = tb.Items("btnImprimirVistaPrevia")
        tb.Items.Remove(btnVistaPrevia)

        ' Each button calls the menu Click handler directly through the ToolStripButton
        ' constructor, so the toolbar and the menu behave the same.
        Dim btnNuevo As New ToolStripButton(String.Empty, Util.DameIcono(Iconos.Nuevo).ToBitmap, AddressOf NuevoToolStripMenuItem_Click)
        btnNuevo.ToolTipText = "Crear un depósito nuevo"
        ' Inserts at 0 to 3 give the order New, Open, Save, Print, ahead of the viewer's remaining
        ' buttons; each call adds another set.
        tb.Items.Insert(0, btnNuevo)

        ' Same 16x16 resize as the Open menu item.
        Dim btnAbrir As New ToolStripButton(String.Empty, New Icon(Util.DameIcono(Iconos.Abrir), 16, 16).ToBitmap, AddressOf AbrirToolStripMenuItem_Click)
        btnAbrir.ToolTipText = "Abrir un depósito existente"
        tb.Items.Insert(1, btnAbrir)

        Dim btnGuardar As New ToolStripButton(String.Empty, Util.DameIcono(Iconos.Guardar).ToBitmap, AddressOf GuardarToolStripMenuItem_Click)
        btnGuardar.ToolTipText = "Guardar el depósito"
        tb.Items.Insert(2, btnGuardar)

        Dim btnImprimirNew As New ToolStripButton(String.Empty, Util.DameIcono(Iconos.Imprimir).ToBitmap, AddressOf ImprimirToolStripMenuItem_Click)
        btnImprimirNew.ToolTipText = "Imprimir el depósito"
        tb.Items.Insert(3, btnImprimirNew)

    End Sub


    ''' <summary>
    ''' PymeCML and Normal share the normal guide. Other subtypes open nothing. The guides are in the
    ''' metadata folder beside the program.
    ''' </summary>
    Private Sub InstruccionesDeCumplimentaciónToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InstruccionesDeCumplimentaciónToolStripMenuItem.Click

        ' Abreviado, Pymes, Consolidado and ConsolidadoESEF each open their own guide; ESEF and
        ' any subtype not listed match no branch and nothing opens.
        If DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Abreviado Then
            ' Guides are looked up in the metadata folder of the application's exercise, not the
            ' deposit's.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_Abreviado.pdf")
        ElseIf DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.PymeCML Then
            ' PymeCML reuses the Normal guide.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_Normal.pdf")
        ElseIf DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Normal Then
            ' Same file as the PymeCML branch.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_Normal.pdf")
        ElseIf DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Pymes Then
            ' Pymes has its own guide file.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_Pymes.pdf")
        ElseIf DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado Then
            ' Consolidado opens its own guide.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_Consolidado.pdf")
        ElseIf DepositoActual.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConsolidadoESEF Then
            ' ConsolidadoESEF uses a separate guide from plain Consolidado.
            clsAbrirDocumento.Abrir(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion) & "\Cumplimentacion_ConsolidadoESEF.pdf")
        End If

    End Sub

    ''' <summary>
    ''' Opens the compiled help file from the same metadata folder as the filling guides.
    ''' </summary>
    Private Sub TemasDeAyudaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TemasDeAyudaToolStripMenuItem.Click
        ' Path.Combine supplies the separator here, unlike the string concatenation used for the
        ' PDF guides.
        Help.ShowHelp(Me, IO.Path.Combine(Ficheros.DameRutaMetadatos(Constantes.EjercicioAplicacion), "D2.chm"))
    End Sub

    ''' <summary>
    ''' Zoom in is delegated to the embedded viewer.
    ''' </summary>
    Private Sub AcercarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AcercarToolStripMenuItem.Click
        Depuracion.Acercar()
    End Sub

    ''' <summary>
    ''' Zoom out is delegated to the embedded viewer.
    ''' </summary>
    Private Sub AlejarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlejarToolStripMenuItem.Click
        Depuracion.Alejar()
    End Sub

    ''' <summary>
    ''' Fit to screen width is delegated to the embedded viewer.
    ''' </summary>
    Private Sub AnchuraPantallaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnchuraPantallaToolStripMenuItem.Click
        Depuracion.AnchuraPantalla()
    End Sub

    ''' <summary>
    ''' Runs the update dialog; an Abort result closes the application.
    ''' </summary>
    Private Sub BuscarActualizaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarActualizaciónToolStripMenuItem.Click
        Dim frmActualizacion As New frmActualizacion()
        Dim resultado As DialogResult = frmActualizacion.ShowDialog()
        frmActualizacion.Dispose()

        ' Only Abort has an effect; every other result leaves the form open.
        If resultado = Windows.Forms.DialogResult.Abort Then
            'Debido a que ha salido abortado por temas de seguridad, forzamos a que la próxima vez vuelva a realizar la comprobación
            Globales.DatosAplicacion().FechaUltimaComprobacion = Now.AddDays(-30)
            ' The last-check date is first moved 30 days back so the next start repeats the check;
            ' closing runs FormClosing, so unsaved changes are still offered for saving.
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Shows the stored send information; the menu is enabled only when that information exists and
    ''' is flagged as sent.
    ''' </summary>
    Private Sub InfoUltimoEnvioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoUltimoEnvioToolStripMenuItem.Click
        Dim frmInfo As New frmInfoEnvio(DepositoActual.InfoEnvio)
        frmInfo.ShowDialog()
        frmInfo.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the TR graph PDF from the saved deposit and opens it, after the save and
    ''' mandatory-validation checks.
    ''' </summary>
    Private Sub VerGrafoTRToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerGrafoTRToolStripMenuItem.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Returning inside Try still runs Finally, so the wait cursor is reset on every exit.
            If Not ComprobacionesVerGrafosTR() Then Return

            Dim sMensaje As String = ""
            Dim ficheroXML = DepositoActual.PathTrabajo() + "DEPOSITO.XML"

            ' The PDF goes into the working folder under a fixed name and replaces any earlier
            ' one.
            Dim rutaPDF = System.IO.Path.Combine(DepositoActual.PathTrabajo(), "GrafoTR.pdf")


            ' On False the message filled by GenerarGrafoTR is shown; errors thrown inside it
            ' reach the Catch below.
            If Not GenerarGrafoTR(ficheroXML, rutaPDF, sMensaje) Then
                GestorMensajes.Mensaje.MostrarError(sMensaje, Me)
                Return
            End If


            ' Opens the written PDF.
            clsAbrirDocumento.Abrir(rutaPDF)

        Catch ex As Exception
            Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Genera el grafo TR mediante el conversor
    ''' </summary>
    ''' <param name="rutaFicheroXML">Ruta del fichero xml del depósito</param>
    ''' <param name="rutaFicheroPDF">Ruta donde almacenar el fichero pdf del grafo TR</param>
    ''' <param name="mensaje">Mensaje con alguna incidencia producida</param>
    ''' <returns>Si se ha producido o no algún error</returns>
    ''' <remarks></remarks>
    Public Shared Function GenerarGrafoTR(rutaFicheroXML As String, rutaFicheroPDF As String, ByRef mensaje As String) As Boolean
        ' Shared, so it reads the current deposit through Globales rather than the instance; the
        ' message is cleared on entry so it starts empty.
        mensaje = ""
        'carga en memoria las claves para los conversores
        Dim oXMLDep As New XmlDocument()
        ' Keys are taken from the XML file on disk, so callers must save the deposit beforehand.
        oXMLDep.Load(rutaFicheroXML)

        ' Same extraction flags as the presentation comparison.
        Dim infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(oXMLDep, True, False, False, False, False, False)

        ' The participation structure is built from the keys and the deposit's exercise.
        Dim datosSociedad As New GrafosTR.Desposito2InfoTR.InfoParticipacionesTR()
        ' LlenarInfo fills the participation data the graph and PDF are built from.
        datosSociedad.LlenarInfo(infoClaves.Claves, infoClaves.EjercicioDepos)

        ' The graph is processed only when the company is obliged to present; otherwise the PDF is
        ' built from the unprocessed data.
        If datosSociedad.ObligadaAPresentar Then
            datosSociedad.ProcesaGrafo()
        End If

        'Carga las fotos del actual (para rescatar las tiff de TR)
        Dim oFormMem = singletonGestorVisualizacion.Instancia.DameFormul(Globales.DepositoActual.IdInstCuest, False)

        ' The print engine is opened on the form held in memory by the visualization cache, not on
        ' the XML file.
        Dim cfg As New Galvelor.AlviLia.NetTramitPrint.NetTramitPrint
        ' Open is paired with Close below once the images are exported.
        cfg.Open(oFormMem)
        ' The text spacing option is set before exporting.
        cfg.EspacioSeparacionTexto = Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.MaximoInt
        ' Exports every questionnaire page as enlarged TIFF at 300, with False as the first
        ' option.
        Dim listasImag As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria) = cfg.ExportarCuestionarioMemTiffAmpliado(False, 300)
        cfg.Close()

        Dim listaTiffImagenMemoria As New List(Of Byte())()

        ' Only the TR pages are kept for the PDF.
        For Each imgMem As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In listasImag
            ' In VB, comparing a string to "" with <> treats Nothing as empty, so unnamed images
            ' are skipped before ToUpper could fail; names match PG61 in any letter case.
            If imgMem.nombre <> "" AndAlso imgMem.nombre.ToUpper = "PG61" Then 'nombre de las tiff de TR
                listaTiffImagenMemoria.Add(imgMem.contenido)
            End If
        Next

        ' The PDF combines the participation data with the selected TIFF pages.
        Dim contenidoPDF() As Byte = BradeTo.GrafosTR.InfoTR2PDF.InfoTR2Pdf.GeneraPDF(datosSociedad, listaTiffImagenMemoria)

        ' WriteAllBytes overwrites any existing file at the target path.
        System.IO.File.WriteAllBytes(rutaFicheroPDF, contenidoPDF)

        ' Reached only after the PDF has been written; failures surface as exceptions.
        Return True
    End Function


    ''' <summary>
    ''' Prerequisites for the TR graph: a saved deposit, current test results and all mandatory
    ''' validations passing.
    ''' </summary>
    Private Function ComprobacionesVerGrafosTR() As Boolean

        ' The graph reads DEPOSITO.XML from disk, so declining the save cancels it.
        If Not SolicitarGuardarCambiosContinuar() Then Return False

        ' Tests run before CumpleObligatorias so its answer reflects the current data.
        DepositoActual.EjecutarTest(True)

        ' A failing mandatory validation blocks the graph with an explanation.
        If Not DepositoActual.CumpleObligatorias() Then
            GestorMensajes.Mensaje.MostrarExclamacion("Antes de poder ver el Grafo TR se deben cumplir todas las validaciones obligatorias.",
                                                    "Atención",
                                                    Me)
            Return False
        End If

        Return True
    End Function

#Region "Asistente TR"

    ''' <summary>
    ''' Opens the TR assistant, or the group path for consolidated deposits; exceptions are shown
    ''' and the cursor is always reset.
    ''' </summary>
    Private Sub ToolStripAsistenteTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripAsistenteTR.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' TieneTR is tested first, so a deposit with TR takes the TR path even when it is also
            ' consolidated.
            If DepositoActual.TieneTR Then
                MostrarAsistenteTR()
            ElseIf DepositoActual.EsConsolidado Then
                ' The group path currently does nothing.
                MostrarAsistenteGrupo()
            End If

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Runs the TR assistant: saves, rebuilds the participation data from the saved XML, settles
    ''' capital against direct voting rights, and writes back the keys the assistant returns.
    ''' </summary>
    Private Sub MostrarAsistenteTR()

        ' Saving first makes the XML read below include the latest edits.
        DepositoActual.Guardar()
        Dim ficheroXML = DepositoActual.PathTrabajo() + "DEPOSITO.XML"
        Dim oXMLDep As New XmlDocument()
        oXMLDep.Load(ficheroXML)

        ' Keys are read with the same flags as in GenerarGrafoTR.
        Dim infoClaves As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = Comunes.DataSets.ClavesD2Persistencia.ConsultarXML(oXMLDep, True, False, False, False, False, False)

        ' The participation data is built the same way as in GenerarGrafoTR.
        Dim datosSociedad As New GrafosTR.Desposito2InfoTR.InfoParticipacionesTR()
        datosSociedad.LlenarInfo(infoClaves.Claves, infoClaves.EjercicioDepos)

        ' The assistant is refused when there are assimilated natural persons, since it only
        ' handles capital and voting participations.
        If datosSociedad.Asimilados.Count > 0 Then
            MessageBox.Show("Existen personas fisicas asimiladas. El asistente sólo es válido para rellenar la información de los Titulares Reales con participaciones en el capital o por derecho de voto.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' Only incidents of the Asistente type are collected, as their description text.
            Dim errores = From e In datosSociedad.DameErrores(GrafosTR.Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.Asistente) Select e.Descripcion
            Dim avisos = From e In datosSociedad.DameAvisos(GrafosTR.Estructuras.IncidenciaInfoParticipaciones.TipoIncidencia.Asistente) Select e.Descripcion

            Dim continuar As Boolean = True
            ' The dialog appears only when there is something to report.
            If errores.Any() OrElse avisos.Any() Then

                ' Errors and warnings are shown together; the user may continue only when there
                ' are no errors.
                Dim frmErroresCarga As New GrafosTR.Asistente.frmErroresCarga() With {.ListaErrores = errores.Concat(avisos).ToList(), .DejarContinuar = Not errores.Any()}
                continuar = (frmErroresCarga.ShowDialog() = Windows.Forms.DialogResult.OK)
            End If

            ' A refused or cancelled incident dialog ends the assistant without changes.
            If continuar Then

                'si capital y derecho de voto directo son iguales solo se piden capital
                datosSociedad.BorrarDerechoDeVotoPorcentajeParticipacionDirectaQueSeaIgualACapital()

                ' Passed to the assistant; it becomes True only when the user says capital and
                ' direct voting really differ.
                Dim siguienteValidacion As Boolean = False

                ' This question is asked only when direct capital or voting values were filled and
                ' they still differ.
                Dim msg = "¿Existen supuestos en que la participación directa en el capital no coincide con la participación directa en el voto en cualquiera de las sociedades participantes o participadas?"
                ' Both conditions are evaluated after equal voting values have been removed above.
                If datosSociedad.SeHaRellenadoCapitalODerechoDeVotoDirecto AndAlso
                    datosSociedad.HayDiferenciasEntreCapitalYDerechoDeVotoDirecto() Then

                    ' No is the default button.
                    Dim respuestaUsuario = MessageBox.Show(msg, "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If respuestaUsuario = Windows.Forms.DialogResult.Yes Then
                        siguienteValidacion = True
                    Else

                        ' On No, each participation is reduced to a single capital value so that
                        ' capital and voting can be made equal afterwards.
                        For Each participacion As GrafosTR.Estructuras.Participacion In datosSociedad.Participaciones
                            Dim p As Double?
                            p = participacion.CapitalPorcentajeParticipacionDirecta
                            ' Both values empty: nothing to settle.
                            If p Is Nothing AndAlso participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta Is Nothing Then
                                Continue For
                            End If

                            ' Capital empty: the voting value, if any, is moved into capital and
                            ' cleared.
                            p = participacion.CapitalPorcentajeParticipacionDirecta
                            ' Example: capital Nothing and voting 25 gives capital 25 and voting
                            ' Nothing.
                            If p Is Nothing Then
                                p = participacion.DerechoDeVotoPorcentajeParticipacionDirecta
                                If p IsNot Nothing Then
                                    participacion.CapitalPorcentajeParticipacionDirecta = participacion.DerechoDeVotoPorcentajeParticipacionDirecta
                                    participacion.DerechoDeVotoPorcentajeParticipacionDirecta = Nothing

                                    Continue For
                                End If
                            End If

                            ' Capital filled and voting empty is already settled.
                            p = participacion.CapitalPorcentajeParticipacionDirecta
                            If p IsNot Nothing AndAlso participacion.DerechoDeVotoPorcentajeParticipacionDirecta Is Nothing Then
                                Continue For
                            End If

                            ' Nullable comparisons give Nothing when a side is empty, which If
                            ' treats as False, so neither branch runs in that case.
                            If participacion.CapitalPorcentajeParticipacionDirecta = participacion.DerechoDeVotoPorcentajeParticipacionDirecta Then
                                'si son iguales nada
                            ElseIf participacion.CapitalPorcentajeParticipacionDirecta <> participacion.DerechoDeVotoPorcentajeParticipacionDirecta Then
                                ' Example: capital 30 and voting 40 keeps capital 30 and clears
                                ' voting.
                                participacion.DerechoDeVotoPorcentajeParticipacionDirecta = Nothing
                            End If
                        Next
                        'Si hay diferencias entre ellas se iguala: C9.. = C10..
                        datosSociedad.IgualarCapitalYDerechoDeVotoDirecto()

                    End If

                End If

                ' The assistant works on the in-memory participations and the deposit's exercise.
                Dim frmAsistente As New GrafosTR.Asistente.frmAsistente(datosSociedad, infoClaves.EjercicioDepos, siguienteValidacion)

                ' Only OK changes the deposit; any other result leaves the TR keys untouched.
                If frmAsistente.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Dim clavesAux As New Dictionary(Of String, String)

                    ' The keys are read from the assistant before it is disposed, since they come
                    ' from its property.
                    clavesAux = frmAsistente.ClavesTitularesReales
                    ' dicClaves (nombreClave, valorClave)
                    frmAsistente.Dispose()

                    'Vaciamos las claves de los rangos habilitados para el Asistente TR
                    VaciarClavesTR()

                    ' The TR ranges were cleared just before, so an empty result leaves every TR
                    ' key blank.
                    If clavesAux.Count > 0 Then
                        For Each dicClave In clavesAux
                            ' Returned names have no prefix; "C" is added to form the deposit key.
                            DepositoActual("C" & dicClave.Key) = dicClave.Value
                        Next
                    End If

                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Blanks all six TR key groups (title holders, companies and participations, each by capital
    ''' and by voting right) so no value from an earlier assistant run survives.
    ''' </summary>
    Private Sub VaciarClavesTR()
        Dim clavesATener As List(Of String)

        'Grupo 1
        Dim clavesCapital As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesTituralesRealesCapital()
        'SelectMany saca todos los elementos de las subListas en una sola lista (1,2,3) + (4,5) + (6,7,8) => (1,2,3,4,5,6,7,8)
        clavesATener = clavesCapital.SelectMany(Of String)(Function(l) l).ToList()
        ' Each group arrives as a list of per-page lists and is flattened before clearing.
        VaciarClaves(clavesATener)

        'Grupo 2
        Dim clavesDerechoVoto As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesTituralesRealesDerechoVoto()
        ' Same flattening for the voting-right title holders.
        clavesATener = clavesDerechoVoto.SelectMany(Of String)(Function(l) l).ToList()
        VaciarClaves(clavesATener)

        'Grupo 3
        Dim clavesSociedadesCapital As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesSociedadesCapital()
        clavesATener = clavesSociedadesCapital.SelectMany(Of String)(Function(l) l).ToList()
        VaciarClaves(clavesATener)

        'Grupo 4
        Dim clavesSociedadesDerechoVoto As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesSociedadesDerechoVoto()
        clavesATener = clavesSociedadesDerechoVoto.SelectMany(Of String)(Function(l) l).ToList()
        VaciarClaves(clavesATener)

        'Grupo 5
        Dim clavesParticipacionesCapital As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesParticipacionesCapital()
        clavesATener = clavesParticipacionesCapital.SelectMany(Of String)(Function(l) l).ToList()
        VaciarClaves(clavesATener)

        'Grupo 6
        Dim clavesParticipacionesDerechoVoto As List(Of List(Of String)) = GrafosTR.Deposito2InfoTR.ListasClavesPaginasTR.DameClavesParticipacionesDerechoVoto()
        clavesATener = clavesParticipacionesDerechoVoto.SelectMany(Of String)(Function(l) l).ToList()
        VaciarClaves(clavesATener)
    End Sub

    ''' <summary>
    ''' Sets each listed key, prefixed with "C", to an empty string.
    ''' </summary>
    Private Sub VaciarClaves(listaClaves As List(Of String))
        For Each claveTR In listaClaves
            ' Writing String.Empty goes through the deposit's indexer, the same path used to store
            ' assistant results.
            DepositoActual("C" & claveTR) = String.Empty
        Next
    End Sub


    Private Sub MostrarAsistenteGrupo()
        'El Asistente TR no genera claves para el grupo de Sociedades
    End Sub

#End Region

End Class
