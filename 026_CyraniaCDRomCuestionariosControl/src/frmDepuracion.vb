' Hosts the window for editing and rule-checking one questionnaire around the embedded depuracion
' control, for either the annual (CBA) or the quarterly (CBT) form. It turns the control's menus,
' toolbar and field callbacks into save, debug, import, export, backup and send actions.
' InicializarDepuracion must run before the form loads, because it stores the identifier,
' subscribes the callbacks and starts the timed save. The Load handler then builds the menus and
' toolbar items that later methods read. Pending-change and debug flags are shared by saving,
' sending, closing and exporting, while _bloqueaAutoguardar and _ejecutandoAutoguardar keep the
' timed save apart from user operations and popups.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Controles
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Controles.My.Resources
Imports System.IO

Partial Public Class frmDepuracion

    ''' <summary>
    ''' Raised only after saving and checking that the questionnaire has been debugged; the handler
    ''' receives the shared documents object so it can build the files to send.
    ''' </summary>
    Public Event EvRealizarEnvio(ByVal documentos As Negocio.clsDocumentosCuestionario)
    Public Event EvMostrarAyuda()
    Public Event EvNormasCumplimentacion()
    Public Event EvTablaConversionCNAE09a25()
    Public Event EvNotasExplicativasCNAE09()
    Public Event EvNotasExplicativasCNAE25()
    Public Event EvExportarXBRL()
    ''' <summary>
    ''' Handlers set importado to True when data were loaded, and the caller then refreshes the
    ''' control; the caller starts it as False before raising the event.
    ''' </summary>
    Public Event EvImportarXBRL(ByVal idCuest As IDInstCuest, ByRef importado As Boolean)
    ''' <summary>
    ''' Same ByRef contract as EvImportarXBRL; mostrarPantallaInicial is passed through from the
    ''' caller, and the menu passes False.
    ''' </summary>
    Public Event EvImportarDisquete(ByVal idCuest As IDInstCuest, ByVal mostrarPantallaInicial As Boolean, ByRef importado As Boolean)
    Public Event EvImportarD2(ByVal idCuest As IDInstCuest, ByRef importado As Boolean)

#Region "Propiedades"

    ''' <summary>
    ''' Identifier of the loaded questionnaire; ActivarTrimestre changes its COD_TRIMESTRE in place,
    ''' so later calls see the active quarter.
    ''' </summary>
    Private _idCuest As IDInstCuest
    ''' <summary>
    ''' One documents object per form, built with its importer and exporter and shared with the
    ''' attachments dialog, backup generation and the send event.
    ''' </summary>
    Private _documentos As New Negocio.clsDocumentosCuestionario(New Negocio.ImportadorDocumentosAlviLia(), New Negocio.ExportadorDocumentosAlviLia)
    ''' <summary>
    ''' Set only after a real debugging run; while it is False, GuardarDatosDepuracion stores
    ''' nothing and ImprimirRelacionesIncumplidas runs debugging first.
    ''' </summary>
    Private _depuradoAlgunaVez As Boolean
    Private _salvadoAlgunaVez As Boolean
    ''' <summary>
    ''' Mirrors the enabled state of the Save button and menu item through
    ''' EstablecerModificacionesPendientes; while it is True, closing asks to save and sending saves
    ''' first.
    ''' </summary>
    Private _modificacionesPendientes As Boolean
    ''' <summary>
    ''' True when the questionnaire changed after the last debugging run; closing or sending with
    ''' this set and the panel hidden forces a debugging run instead.
    ''' </summary>
    Private _modificacionesDespuesDepurar As Boolean
    Private _autoguardar As Boolean
    ''' <summary>
    ''' Set around user operations so that a timer tick in the middle of one skips its save.
    ''' </summary>
    Private _bloqueaAutoguardar As Boolean
    ''' <summary>
    ''' True only while the timed save runs, so subscribed field callbacks fired by that save skip
    ''' popups and validation.
    ''' </summary>
    Private _ejecutandoAutoguardar As Boolean
    ''' <summary>
    ''' Minutes between timed saves; EstablecerTimerAutoguardar multiplies it by 60000 to get the
    ''' timer interval.
    ''' </summary>
    Private _minutosAutoguardar As Integer
    Private _esTrimestral As Boolean
    ''' <summary>
    ''' Not Nothing only while the CNAE selection dialog is open, and acts as a guard against
    ''' opening a second one.
    ''' </summary>
    Private _frmCnaes As frmSeleccionCnae
    ''' <summary>
    ''' These toolbar and menu items are created in InicializarToolbar and InicializarMenu, so they
    ''' stay Nothing until the Load handler runs.
    ''' </summary>
    Private btnDepurar As ToolStripButton
    Private menDepurar As ToolStripMenuItem
    Private btnSalvar As ToolStripButton
    Private menSalvar As ToolStripMenuItem
    Private menCalculoAutomaticoPartidas As ToolStripMenuItem
    ''' <summary>
    ''' Four entries, with quarter n at index n-1; both this array and menTrimestre are filled only
    ''' for the quarterly questionnaire.
    ''' </summary>
    Private btnTrimestre(3) As ToolStripButton
    Private menTrimestre(3) As ToolStripMenuItem

#End Region

#Region "Constructores"

    Public Sub New()

        Me.InitializeComponent()

        ' The window icon depends only on the global questionnaire type, not on the identifier
        ' passed in later.
        If clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.eComercioBasico Then
            Me.Icon = My.Resources.CBA
        Else
            Me.Icon = My.Resources.CBT
        End If

        ' The form starts with no CNAE dialog open and both timed-save flags clear.
        Me._frmCnaes = Nothing
        Me._ejecutandoAutoguardar = False
        Me._bloqueaAutoguardar = False

    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Loads one questionnaire into the control and prepares the form's state; mostrarDepuracion
    ''' sets whether the rule panel starts visible. It also runs again after a backup is restored,
    ''' following DescargarCuestionario, so every subscription and flag is set afresh here.
    ''' </summary>
    Public Sub InicializarDepuracion(ByVal idCuest As IDInstCuest, ByVal mostrarDepuracion As Boolean)

        Dim noCBA As String = String.Empty
        Dim tipo As String = String.Empty

        Me._idCuest = idCuest
        ' The quarterly flag comes from the identifier's type code and decides every branch below
        ' and in the rest of the form.
        Me._esTrimestral = Me._idCuest.COD_TIPO_CUESTIONARIO = "CBT"

        Me.depuracion.MostrarDepuracion = mostrarDepuracion

        Me.depuracion.InicializarDepuracion(idCuest, True, New clsConfiguracionCdRom)

        clsCuestionario.EstablecerCodigoSecreto(Me._idCuest, clsDatosGlobales.CodigoAcceso)
        clsCuestionario.EstablecerProcedenciaColaboracion(Me._idCuest)

        ' Annual questionnaire: reset the import markers, set the company identifier, and
        ' subscribe the keys whose edits need a popup, a CNAE check, an e-mail check or a rule
        ' recalculation.
        If Me._esTrimestral = False Then

            clsCuestionario.EstablecerImportacionCB(Me._idCuest, clsCuestionario.eTipoImportacionCB.NoImportado)
            clsCuestionario.EstablecerImportacionD2(Me._idCuest, clsCuestionario.eTipoImportacionD2.NoImportado)

            Dim listaClaves As New List(Of String)

            'suscripción, anterior a validar
            'Asignar CIF de empresa
            clsCuestionario.EstablecerCifEmpresa(Me._idCuest, Me._idCuest.COD_ID_EMPRESA)
            ' All key lists go into one subscription; CampoSuscritoModificadoAntes tells them
            ' apart by testing each list in a fixed order.
            listaClaves.AddRange(clsDatosGlobales.ListaClavesCnae)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup1)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup2)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup3)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup5)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup6)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup7)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesPopup9)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesCbaMail)
            'Claves de importes negativos del cuestionario
            listaClaves.AddRange(clsCuestionario.ObtenerClavesImportesNegativos(Me._idCuest))

            ' Callbacks subscribed here run before the control validates the value that was
            ' entered.
            Me.depuracion.SuscribirValorClavesModificadasAntesValidar(listaClaves, AddressOf Me.CampoSuscritoModificadoAntes)

            'suscripción, posterior a validar
            listaClaves.Clear()
            listaClaves.AddRange(clsDatosGlobales.ListaClavesCnae09Tiene25)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesCbaLEI)
            Me.depuracion.SuscribirValorClavesModificadasDespuesValidar(listaClaves, AddressOf Me.CampoSuscritoModificadoDespues)

            clsCnaes.CargarListaCnaes(idCuest)

            'Conversor de CNAE de 2009 a 2025.
            If idCuest.COD_EJERCICIO = 2024 Then
                clsCnaes25.CargarListaCnaes(idCuest)
            End If

        Else

            Dim listaClaves As New List(Of String)
            ' Quarterly questionnaire: open the latest quarter that may be sent, capped at 4. With
            ' TrimestreMaximoEnvio = 6 this opens quarter 4; with 2 it opens quarter 2.
            Dim numTrimActivar As Integer = Math.Min(clsDatosGlobales.TrimestreMaximoEnvio, 4)

            ' inicializandoCuest = True skips the confirmation question, and the menu items that
            ' ActivarTrimestre unchecks do not exist yet, which its Nothing checks allow for.
            Me.ActivarTrimestre(numTrimActivar, False, True)

            Dim fechaCierreUltimoTrim As Date
            Dim fechaCierreTrim4 As Date
            Dim fechaCierreTrim3 As Date
            Dim fechaCierreTrim2 As Date

            ' The four closing dates come back through ByRef arguments and are stored in the
            ' questionnaire straight away.
            clsConfigurador.DameFechasTrimestres(clsDatosGlobales.CifEmpresa, fechaCierreUltimoTrim, fechaCierreTrim4, fechaCierreTrim3, fechaCierreTrim2)

            clsCuestionario.EstablecerFechasCierre(Me._idCuest, fechaCierreUltimoTrim, fechaCierreTrim4, fechaCierreTrim3, fechaCierreTrim2)

            listaClaves.AddRange(clsDatosGlobales.ListaClavesCbtPopup1)
            listaClaves.AddRange(clsDatosGlobales.ListaClavesCbtMail)
            Me.depuracion.SuscribirValorClavesModificadasAntesValidar(listaClaves, AddressOf Me.CampoSuscritoModificadoAntes)

        End If

        ' These three subscriptions apply to both kinds of questionnaire.
        Me.depuracion.SuscribirModificacionesCuestionario(AddressOf Me.CuestionarioModificado)
        Me.depuracion.SuscribirPasoReglasCoherencia(AddressOf Me.PasaReglas)
        Me.depuracion.SuscribirCampoBotonClick(AddressOf Me.CampoBotonClick)

        Me._depuradoAlgunaVez = False
        Me._salvadoAlgunaVez = False
        Me._modificacionesPendientes = False
        ' Identification data imported before opening count as unchecked changes, so closing or
        ' sending will first require a debugging run.
        Me._modificacionesDespuesDepurar = clsDatosGlobales.DatosIdentificativosImportados
        Me._autoguardar = True
        ' Ten-minute default; EstablecerTimerAutoguardar turns this into 600000 ms and starts the
        ' timer.
        Me._minutosAutoguardar = 10
        Me.EstablecerTimerAutoguardar()

        Select Case clsDatosGlobales.TipoCuestionario
            Case enumTipoCuestionario.eComercioBasico
                noCBA = "CBA"
            Case enumTipoCuestionario.eComercioBasicoTrimestral
                noCBA = "CBT"
        End Select

        Select Case clsDatosGlobales.SubTipoCuestionario
            Case enumSubTipoCuestionario.eNormal
                tipo = "Normal"
            Case enumSubTipoCuestionario.eReducido
                tipo = "Reducido"
        End Select

        ' The caption is the company identifier, the type code, the subtype word and the exercise
        ' number, for example "<cif> : CBT Reducido " followed by the exercise; an unmatched type
        ' or subtype leaves that part empty.
        Me.Text = clsDatosGlobales.CifEmpresa & " : " & noCBA & " " & tipo & " " & Me._idCuest.COD_EJERCICIO.ToString

    End Sub

#End Region

#Region "Control de eventos del formulario"

    ''' <summary>
    ''' Closing runs in this order: commit the active field, remember the page, force debugging if
    ''' needed, offer to save, then stop the timed save, store debug results and unload. Each early
    ''' Return keeps the form open.
    ''' </summary>
    Private Sub frmDepuracion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' If the field being edited holds a value that cannot be committed, the close is cancelled
        ' so that value is not lost.
        If depuracion.GuardaValorCampoActivo(True) = False Then
            e.Cancel = True
            Return

        End If

        ' The stored page lets the Load handler reopen the questionnaire at the same page next
        ' time.
        clsConfigurador.ActualizaPaginaCuestionario(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, depuracion.PaginaActual)
        clsDatosGlobales.DatosIdentificativosImportados = False

        ' If changes were made after the last debugging run and the panel is hidden, debugging
        ' runs and the close is cancelled, so the user must close again after seeing the results.
        If Me._modificacionesDespuesDepurar AndAlso depuracion.MostrarDepuracion = False Then

            GestorMensajes.Mensaje.MostrarInformacion(Missatges.ModificacionesEnCuestionarioPasoReglasSalir, Textos.frmDepuracion_confirmacionDepurarCuestionario_Titulo, Me)
            Me.Depurar(False)
            e.Cancel = True
            Return

        End If

        If Me._modificacionesPendientes Then

            ' Afirmativo saves and Cancelar keeps the form open; any other answer falls through
            ' and closes without saving.
            Select Case GestorMensajes.Mensaje.MostrarPregunta(Missatges.PreguntaGrabarCambiosCuestionario, Missatges.MsgBox_Caption_SalirDepuracion, GestorMensajes.Mensaje.Respuesta.Afirmativo, True, Me)
                Case GestorMensajes.Mensaje.Respuesta.Afirmativo

                    Try
                        ' The timer is blocked while saving so a tick cannot start a second save.
                        Me._bloqueaAutoguardar = True

                        If Me.GuardarCuestionario(True) = False Then
                            e.Cancel = True
                            Return

                        End If

                    Catch ex As Exception
                        ' The close is cancelled before the exception propagates, so a failed save
                        ' does not also close the window.
                        e.Cancel = True
                        Throw
                    Finally
                        Me._bloqueaAutoguardar = False
                    End Try

                Case GestorMensajes.Mensaje.Respuesta.Cancelar
                    e.Cancel = True
                    Return
            End Select

        End If

        ' The timed save stops before the questionnaire is unloaded, so no tick can save data that
        ' are no longer loaded.
        Me._autoguardar = False
        Me.EstablecerTimerAutoguardar()
        Me.GuardarDatosDepuracion()
        Me.DescargarCuestionario()

    End Sub

    ''' <summary>
    ''' Builds the menus and toolbar the rest of the form relies on, which is why
    ''' InicializarDepuracion must already have set _idCuest and _esTrimestral.
    ''' </summary>
    Private Sub frmDepuracion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SuspendLayout()

        Me.WindowState = FormWindowState.Maximized

        InicializarMenu(Me._esTrimestral, Me._idCuest.COD_EJERCICIO)
        InicializarToolbar(Me._esTrimestral)

        ' Nothing is pending right after loading; EstablecerModificacionesPendientes enables these
        ' on the first change.
        Me.btnSalvar.Enabled = False
        Me.menSalvar.Enabled = False

        If Me._esTrimestral = False Then

            ' The check mark reflects the stored setting; PasaReglas reads it to choose between
            ' running all rules and running only the rules for negative-amount keys.
            Me.menCalculoAutomaticoPartidas.Checked = clsCuestionario.TieneCalculoAutomaticoPartidas(Me._idCuest)

            If clsDatosGlobales.DatosIdentificativosImportados = True Then

                ' Layout is resumed before the message box so the maximized form is drawn behind
                ' it.
                Me.ResumeLayout()

                ' Imported identification data live on the first page, so the user is sent there
                ' to check them.
                Me.depuracion.PaginaActual = 1

                GestorMensajes.Mensaje.MostrarInformacion(Missatges.VerificarCamposPrimeraPagina, Missatges.MsgBox_Caption_VerificarCamposPrimeraPagina, Me)
                ' Reset here so the message appears only once.
                clsDatosGlobales.DatosIdentificativosImportados = False

            Else

                depuracion.PaginaActual = clsConfigurador.DamePaginaCuestionario(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa)

            End If

        Else
            ' Quarter buttons and menu items are enabled only up to TrimestreMaximoEnvio.
            ActivarMenusTrimestres()

        End If

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Timed save: it is skipped while a user operation holds _bloqueaAutoguardar, and errors are
    ''' shown rather than thrown.
    ''' </summary>
    Private Sub timerAutoguardar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerAutoguardar.Tick

        If Me._bloqueaAutoguardar = False Then

            Try

                Me._ejecutandoAutoguardar = True
                ' validar = False is passed on to GuardaValorCampoActivo; the return value is
                ' ignored, so a refused save simply waits for the next tick.
                Me.GuardarCuestionario(False)

            Catch ex As Exception
                Mensaje.MostrarError(ex, Me)

            Finally
                Me._ejecutandoAutoguardar = False
            End Try

        End If

    End Sub

#End Region

#Region "Control de eventos de los usercontrols"

    Private Sub depuracion_ImprimirRelacionesIncumplidas() Handles depuracion.ImprimirRelacionesIncumplidas

        Me.ImprimirRelacionesIncumplidas()

    End Sub

    Private Sub depuracion_MostrarAyudaDepuracion() Handles depuracion.MostrarAyudaDepuracion

        Me.MostrarAyudaDepuracion()

    End Sub

    ''' <summary>
    ''' The control closed its panel itself; unchecking keeps the toggle in step, so the next
    ''' Depurar call opens the panel again rather than closing it.
    ''' </summary>
    Private Sub depuracion_CerrarDepuracion() Handles depuracion.CerrarDepuracion

        Me.menDepurar.Checked = False
        Me.btnDepurar.Checked = False

    End Sub

#End Region

#Region "Control de eventos del usercontrol de depuración"

    ''' <summary>
    ''' Before-validation callback for every subscribed key. The lists are tested in order and the
    ''' first match wins, so a key in two lists gets only the earlier branch. The timed save skips
    ''' all of this, so no popup opens unattended, and cancel is always left False.
    ''' </summary>
    Private Sub CampoSuscritoModificadoAntes(ByVal campo As String, ByVal valor As String, ByRef cancel As Boolean)

        cancel = False

        If Me._ejecutandoAutoguardar = False Then
            If Me._esTrimestral = False Then
                If clsDatosGlobales.ListaClavesCnae.Contains(campo) Then
                    ' In the CNAE-conversion exercise the entry goes to the converter; in other
                    ' exercises it is checked against the loaded CNAE list.
                    If Me._idCuest.COD_EJERCICIO = 2024 Then
                        clsValidarConversionCNAE09a25.ConvertirCampoCNAE09(Me._idCuest, campo, valor, Me, False)
                    Else
                        Me.ValidarValorCnae(campo, valor)
                    End If

                ElseIf clsDatosGlobales.ListaClavesPopup1.Contains(campo) Then
                    ' Each popup edits related values for the same identifier and is disposed once
                    ' closed.
                    Dim frm As New frmPopUpActivos
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesPopup2.Contains(campo) Then
                    Dim frm As New frmPopUpPasivosVinculados
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesPopup3.Contains(campo) Then
                    Dim frm As New frmPopUpOperacionesInterrumpidas
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesPopup5.Contains(campo) Then
                    Dim frm As New frmPopUpIngresosCaracterFinanciero
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesPopup6.Contains(campo) Then
                    Dim frm As New frmPopUpDeterioroPorEnajenaciones
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesPopup7.Contains(campo) Then
                    ' This popup opens only when the field is set to "1"; any other value,
                    ' including empty, does nothing.
                    If valor = "1" Then
                        Dim frm As New frmPopUpPlanesRemuneracionEmp
                        frm.IdCuest = Me._idCuest
                        frm.ShowDialog(Me)
                        frm.Dispose()

                    End If

                ElseIf Me._idCuest.COD_EJERCICIO < 2025 AndAlso Me._idCuest.COD_SUBTIPO_CUESTIONARIO = "N" AndAlso clsDatosGlobales.ListaClavesPopup9.Contains(campo) Then
                    ' Keys in ListaClavesPopup9 open this form only when the exercise is below the
                    ' threshold in the condition and the subtype is "N"; otherwise they fall to
                    ' the last branch and are stored with validation.
                    Dim frm As New frmPopUpTrabajosOtrasEmpresas
                    frm.IdCuest = Me._idCuest
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesCbaMail.Contains(campo) Then
                    ' An empty address passes VerificarMail; an invalid one only shows a notice
                    ' and the value is not rejected.
                    If VerificarMail(valor) = False Then
                        GestorMensajes.Mensaje.MostrarInformacion(Missatges.MailFormatoIncorrecto, Missatges.MsgBox_Caption_MailFormatoIncorrecto, Me)

                    End If
                Else
                    ' Keys in none of the lists above, such as the negative-amount keys, are
                    ' stored with validation and the rules run again.
                    clsCuestionario.CambiaValorClaveValidando(Me._idCuest, campo, valor)
                    Me.PasaReglas()

                End If
            Else

                ' Quarterly form: only its popup keys and mail keys are subscribed, so no other
                ' key reaches this point.
                If clsDatosGlobales.ListaClavesCbtPopup1.Contains(campo) Then

                    Dim frm As New frmPopUpOperacionesInterrumpidasCBT
                    frm.IdCuest = Me._idCuest
                    ' The popup is told which quarter is active, as held in
                    ' clsDatosGlobales.Trimestre by ActivarTrimestre.
                    frm.TrimestreActivo = clsDatosGlobales.Trimestre
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf clsDatosGlobales.ListaClavesCbtMail.Contains(campo) Then
                    If VerificarMail(valor) = False Then
                        GestorMensajes.Mensaje.MostrarInformacion(Missatges.MailFormatoIncorrecto, Missatges.MsgBox_Caption_MailFormatoIncorrecto, Me)

                    End If

                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' After-validation callback; cambiarDeCampo starts True and is set to False only to keep the
    ''' focus in an LEI field holding an invalid code.
    ''' </summary>
    Private Sub CampoSuscritoModificadoDespues(ByVal campo As String, ByVal valor As String, ByRef cambiarDeCampo As Boolean)

        cambiarDeCampo = True

        If Me._ejecutandoAutoguardar = False AndAlso Me._esTrimestral = False Then

            ' Only in the conversion exercise: when a CNAE09 field gets a value while its paired
            ' key is still empty, the value is written back later through
            ' EstablecerValorSituarAsync. For example, valor "4711" with the paired key empty
            ' schedules the write; an empty valor or a filled pair does nothing.
            If clsDatosGlobales.ListaClavesCnae09Tiene25.Contains(campo) AndAlso Me._idCuest.COD_EJERCICIO = 2024 Then
                'Conversor de CNAE de 2009 a 2025.

                Dim codClaveCnae25 As String = clsCnaes25.DameCodClaveCNAE25(campo)
                'Si hay un CNAE y el campo el libre es que se ha modificado el CNAE de 2009 pero no el libre.
                If Not (String.IsNullOrEmpty(valor) OrElse clsCuestionario.DameValorClave(Me._idCuest, codClaveCnae25) <> String.Empty) Then
                    'El SetValor se hace de forma async para no bloquear el control al hacer el foco
                    'en el nuevo campo.
                    Me.EstablecerValorSituarAsync(campo, valor)
                End If

            ElseIf clsDatosGlobales.ListaClavesCbaLEI.Contains(campo) Then
                ' An empty LEI field is accepted; only a non-empty value is checked by
                ' LEI.ValidarCodigo.
                If Not String.IsNullOrEmpty(valor) Then
                    If Not LEI.ValidarCodigo(valor) Then
                        GestorMensajes.Mensaje.MostrarInformacion(Missatges.LEIFormatoIncorrecto, Missatges.MsgBox_Caption_LEIFormatoIncorrecto, Me)
                        cambiarDeCampo = False
                        Exit Sub

                    End If
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Asks for a replacement when a non-empty value is not in the CNAE list: OK stores the chosen
    ''' code and any other result clears the field. A call that arrives while the dialog is open
    ''' finds _frmCnaes set and does nothing.
    ''' </summary>
    Private Sub ValidarValorCnae(ByVal campo As String, ByVal valor As String)

        If Me._frmCnaes Is Nothing AndAlso valor <> String.Empty AndAlso clsCnaes.ExisteCnae(valor) = False Then
            GestorMensajes.Mensaje.MostrarInformacion(Missatges.CNAEInexistente, Missatges.MsgBox_Caption_CnaeInexistente, Me)

            Me._frmCnaes = New frmSeleccionCnae

            If Me._frmCnaes.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                clsCuestionario.CambiaValorClave(Me._idCuest, campo, Me._frmCnaes.ValorCnaeSeleccionado)
            Else
                clsCuestionario.CambiaValorClave(Me._idCuest, campo, String.Empty)
            End If

            ' Cleared so the guard lets the next invalid code open the dialog again.
            Me._frmCnaes = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Runs the action on the form's thread, going through Invoke when the caller is on another
    ''' thread; Invoke waits until the action finishes.
    ''' </summary>
    Private Sub SafeInvoke(ByVal action As Action)

        If Me.InvokeRequired Then
            Me.Invoke(action)
        Else
            action()
        End If

    End Sub

    Private Function VerificarMail(ByVal valorMail As String) As Boolean
        Dim pattern As String = "^([0-9a-zA-Z]([-\.]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$"
        Dim objRegExp As System.Text.RegularExpressions.Regex
        objRegExp = New System.Text.RegularExpressions.Regex(pattern)

        Return (valorMail = String.Empty OrElse objRegExp.IsMatch(valorMail))
    End Function

    ''' <summary>
    ''' Any change reported by the control enables Save and marks the last debugging run as stale.
    ''' </summary>
    Private Sub CuestionarioModificado()

        Me.EstablecerModificacionesPendientes(True)
        Me._modificacionesDespuesDepurar = True

    End Sub

    ''' <summary>
    ''' Quarterly forms, and annual forms with automatic item calculation checked, run every rule;
    ''' other annual forms run only the rules tied to the negative-amount keys.
    ''' </summary>
    Private Sub PasaReglas()

        If Me._esTrimestral OrElse Me.menCalculoAutomaticoPartidas.Checked Then
            clsCuestionario.PasaReglas(Me._idCuest)

        ElseIf Me._esTrimestral = False Then
            clsCuestionario.PasaSoloReglasCambioClavesNegativas(Me._idCuest)

        End If

    End Sub

    ''' <summary>
    ''' Maps the help buttons inside fields to the same events as the help menu items; valor is left
    ''' unchanged, and other fields do nothing.
    ''' </summary>
    Private Sub CampoBotonClick(ByVal codigoCampo As String, ByRef valor As String)

        If codigoCampo = clsDatosGlobales.ClaveCbaAyudaLibroCNAE09 Then
            RaiseEvent EvNotasExplicativasCNAE09()

        ElseIf codigoCampo = clsDatosGlobales.ClaveCbaAyudaLibroCNAE25 Then
            RaiseEvent EvNotasExplicativasCNAE25()

        ElseIf codigoCampo = clsDatosGlobales.ClaveCbaAyudaCorres09a25 Then
            RaiseEvent EvTablaConversionCNAE09a25()

        End If

    End Sub

#End Region

#Region "Métodos privados"

#Region "Inicialización del menú y toolabar"

    ''' <summary>
    ''' Adds this form's items to the menus supplied by the control, matching each menu by its Name.
    ''' Items added with Insert(0, ...) end up in reverse order of insertion, so the file menu
    ''' starts with Guardar, GuardarEnviar, GuardarAutomatico, ImportarDisquete, ImportarD2 (annual
    ''' only), XBRL (annual only) and CopiasSeguridad. Its own items follow, then the three appended
    ''' ones.
    ''' </summary>
    Private Sub InicializarMenu(ByVal esTrimestral As Boolean, ByVal ejercicio As Integer)

        Dim menus As ToolStripMenuItem() = Me.depuracion.MenusVisor

        ' Must run before the Ajuda case below, because it removes three items from that menu and
        ' so changes where Insert(2, ...) places the CNAE submenu.
        CambiarMenusLocalizacion(menus)

        Dim menuItem As ToolStripMenuItem
        Dim menuSubItem As ToolStripMenuItem

        For Each menu As ToolStripMenuItem In menus

            Select Case menu.Name
                Case "FitxerToolStripMenuItem"

                    'Sub menú copias de seguridad
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCopiasSeguridad_Text, My.Resources.CopiaSeguridad)
                    menu.DropDownItems.Insert(0, menuItem)

                    menuSubItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCopiasSeguridadGenerar_Text, Nothing, AddressOf Me.menuCopiaSeguridadGenerar_Click)
                    menuItem.DropDownItems.Add(menuSubItem)

                    menuSubItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCopiasSeguridadRecuperar_Text, Nothing, AddressOf Me.menuCopiaSeguridadRecuperar_Click)
                    menuItem.DropDownItems.Add(menuSubItem)

                    'Sub menú XBRL (no trimestral)
                    If esTrimestral = False Then
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuXBRL_Text, My.Resources.Xbrl)
                        menu.DropDownItems.Insert(0, menuItem)

                        menuSubItem = New ToolStripMenuItem(Textos.frmDepuracion_menuExportarXBRL_Text, Nothing, AddressOf Me.menuExportarXBRL_Click)
                        menuItem.DropDownItems.Add(menuSubItem)

                        menuSubItem = New ToolStripMenuItem(Textos.frmDepuracion_menuImportarXBRL_Text, Nothing, AddressOf Me.menuImportarXBRL_Click)
                        menuItem.DropDownItems.Add(menuSubItem)
                    End If

                    If esTrimestral = False Then
                        'Importar D2
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuImportarD2_Text, My.Resources.Importar, AddressOf Me.menuImportarD2_Click)
                        menu.DropDownItems.Insert(0, menuItem)
                    End If

                    'Importar disquete
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuImportarDisquete_Text, My.Resources.Importar, AddressOf Me.menuImportarDisquete_Click)
                    menu.DropDownItems.Insert(0, menuItem)

                    'Guardado automático
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuGuardarAutomatico_Text, My.Resources.GuardarAutomatico, AddressOf Me.menuGuardarAutomatico_Click)
                    menu.DropDownItems.Insert(0, menuItem)

                    'Guardar y enviar ficheros
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuGuardarEnviar_Text, My.Resources.GuardarEnviar, AddressOf Me.menuGuardarEnviar_Click)
                    menuItem.ToolTipText = Ayudas.frmDepuracion_menuGuardarEnviar_Tooltip
                    menu.DropDownItems.Insert(0, menuItem)

                    'Guardar
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuGuardar_Text, My.Resources.Guardar, AddressOf Me.menuGuardar_Click)
                    menuItem.ToolTipText = Ayudas.frmDepuracion_menuGuardar_Tooltip
                    menu.DropDownItems.Insert(0, menuItem)
                    ' Kept in a field so EstablecerModificacionesPendientes can enable it; the
                    ' Load handler disables it first.
                    Me.menSalvar = menuItem

                    'Recepción ficheros cifrados
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuRecepcionFicherosCifrados_Text, My.Resources.RecepcionFicheros, AddressOf Me.menuRecepcionFicherosCifrados_Click)
                    menu.DropDownItems.Add(menuItem)

                    'Ver directorio trabajo
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuVerDirectorioTrabajo_Text, My.Resources.CarpetaAbierta, AddressOf Me.menuVerDirectorioTrabajo_Click)
                    menu.DropDownItems.Add(menuItem)

                    'Salir
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuSalir_Text, My.Resources.Salir, AddressOf Me.menuSalir_Click)
                    menu.DropDownItems.Add(menuItem)


                Case "ImprimirToolStripMenuItem"
                    'Imprimir relaciones incumplidas
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuImprimirRelacionesIncumplidas_Text, Nothing, AddressOf Me.menuImprimirRelacionesIncumplidas_Click)
                    menu.DropDownItems.Add(menuItem)

                    If esTrimestral Then
                        'Corresp PGC2007-2008
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuImprimirCorrespondenciaPGC_Text, Nothing, AddressOf Me.menuImprimirCorrespondenciaPGC_Click)
                        menu.DropDownItems.Add(menuItem)
                    End If

                Case "QuestionariToolStripMenuItem"

                    'Ficheros adjuntos
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuFicherosAdjuntos_Text, My.Resources.FicherosAdjuntos, AddressOf Me.menuFicherosAdjuntos_Click)
                    menuItem.ToolTipText = Ayudas.frmDepuracion_menuFicherosAdjuntos_Tooltip
                    ' Final order in this menu: Depurar, then the quarter submenu when quarterly,
                    ' then FicherosAdjuntos, then the control's own items, with the calculation
                    ' submenu appended at the end for annual forms.
                    menu.DropDownItems.Insert(0, menuItem)

                    'Selección de trimestre
                    If esTrimestral Then
                        'Sub menú de seleccion de trimestre
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuDatosTrimestrales_Text, Nothing)
                        menu.DropDownItems.Insert(0, menuItem)

                        ' Each quarter item calls ActivarTrimestre with its number from 1 to 4;
                        ' ActivarMenusTrimestres later enables the items against
                        ' TrimestreMaximoEnvio.
                        menTrimestre(0) = New ToolStripMenuItem(Textos.frmDepuracion_menuPrimerTrimestre_Text, My.Resources.primerTrim, AddressOf Me.menuPrimerTrimestre_Click)
                        menuItem.DropDownItems.Add(menTrimestre(0))

                        menTrimestre(1) = New ToolStripMenuItem(Textos.frmDepuracion_menuSegundoTrimestre_Text, My.Resources.segundoTrim, AddressOf Me.menuSegundoTrimestre_Click)
                        menuItem.DropDownItems.Add(menTrimestre(1))

                        menTrimestre(2) = New ToolStripMenuItem(Textos.frmDepuracion_menuTercerTrimestre_Text, My.Resources.tercerTrim, AddressOf Me.menuTercerTrimestre_Click)
                        menuItem.DropDownItems.Add(menTrimestre(2))

                        menTrimestre(3) = New ToolStripMenuItem(Textos.frmDepuracion_menuCuartoTrimestre_Text, My.Resources.cuartoTrim, AddressOf Me.menuCuartoTrimestre_Click)
                        menuItem.DropDownItems.Add(menTrimestre(3))
                    End If

                    'Depurar
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuDepuracion_Text, My.Resources.Depurar, AddressOf Me.menuDepuracion_Click)
                    menuItem.ToolTipText = Ayudas.frmDepuracion_menuDepuracion_Tooltip
                    menu.DropDownItems.Insert(0, menuItem)
                    ' Its check mark is the toggle state that Depurar reads.
                    Me.menDepurar = menuItem

                    'SubMenú pasa reglas
                    If esTrimestral = False Then
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCalculoPartidas_Text)
                        menu.DropDownItems.Add(menuItem)

                        menuSubItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCalculoAutomaticoPartidas_Text, Nothing, AddressOf Me.menuCalculoAutomaticoPartidas_Click)
                        ' Stored so PasaReglas and the Load handler can read and set its check
                        ' mark; for quarterly forms it stays Nothing.
                        Me.menCalculoAutomaticoPartidas = menuSubItem
                        menuItem.DropDownItems.Add(menuSubItem)
                    End If

                Case "AjudaToolStripMenuItem"

                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuNormasCumplimentacion, My.Resources.NormasCumplimentacion, AddressOf Me.menuNormasCumplimentacion_Click)
                    menu.DropDownItems.Add(menuItem)

                    'Sub menu ayudas tabla correspondencia y explicativa de CNAE
                    If Not esTrimestral AndAlso ejercicio >= 2024 Then
                        menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuCNAEManuales_Text, Nothing)
                        menu.DropDownItems.Insert(2, menuItem)

                        Dim menuSubItemCnae As ToolStripMenuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuTablaConversionCNAE_Text, My.Resources.FicheroCNAE, AddressOf Me.menuTablaConversionCNAE09a25_Click)
                        menuItem.DropDownItems.Add(menuSubItemCnae)

                        menuSubItemCnae = New ToolStripMenuItem(Textos.frmDepuracion_menuNotasExplicativasCNAE09_Text, My.Resources.FicheroCNAE, AddressOf Me.menuNotasExplicativasCNAE09_Click)
                        menuItem.DropDownItems.Add(menuSubItemCnae)

                        menuSubItemCnae = New ToolStripMenuItem(Textos.frmDepuracion_menuNotasExplicativasCNAE25_Text, My.Resources.FicheroCNAE, AddressOf Me.menuNotasExplicativasCNAE25_Click)
                        menuItem.DropDownItems.Add(menuSubItemCnae)
                    End If

                    'Índice de ayuda
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuIndiceAyuda, My.Resources.IndiceAyuda, AddressOf Me.menuIndiceAyuda_Click)
                    menu.DropDownItems.Add(menuItem)

                    'Consultas e incidencias
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuConsultasIncidencias, My.Resources.Consultas, AddressOf Me.menuConsultasIncidencias_Click)
                    menu.DropDownItems.Add(menuItem)

                    'FAQs
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuFAQs, Nothing, AddressOf Me.menuFAQs_Click)
                    menu.DropDownItems.Add(menuItem)

                    'Acerca de...
                    menuItem = New ToolStripMenuItem(Textos.frmDepuracion_menuAcercaDe, My.Resources.AcercaDe, AddressOf Me.menuAcercaDe_Click)
                    menu.DropDownItems.Add(menuItem)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Moves the three field-marking and field-help items from the Ajuda menu to the end of the
    ''' Veure menu, after a new separator. Both menus and all three items are looked up by Name and
    ''' are expected to exist in the control's menus.
    ''' </summary>
    Private Sub CambiarMenusLocalizacion(ByVal menus As ToolStripMenuItem())

        Dim menu As ToolStripMenuItem = menus.Where(Function(x) x.Name = "AjudaToolStripMenuItem").FirstOrDefault
        Dim menuLocalizacion As ToolStripMenuItem = menus.Where(Function(x) x.Name = "VeureToolStripMenuItem").FirstOrDefault

        Dim menuMarcaCampos As ToolStripItem = menu.DropDownItems.Find("MarcarCampsBuitsCampsToolStripMenuItem", False).FirstOrDefault
        Dim menuMarcaValores As ToolStripItem = menu.DropDownItems.Find("MarcarValorsIncorrectesToolStripMenuItem", False).FirstOrDefault
        Dim menuAyudasCampos As ToolStripItem = menu.DropDownItems.Find("AjudaCampsToolStripMenuItem", False).FirstOrDefault

        menu.DropDownItems.Remove(menuMarcaCampos)
        menu.DropDownItems.Remove(menuMarcaValores)
        menu.DropDownItems.Remove(menuAyudasCampos)

        menuLocalizacion.DropDownItems.Add(New ToolStripSeparator)
        menuLocalizacion.DropDownItems.Add(menuMarcaCampos)
        menuLocalizacion.DropDownItems.Add(menuMarcaValores)
        menuLocalizacion.DropDownItems.Add(menuAyudasCampos)

    End Sub

    ''' <summary>
    ''' Adds this form's buttons to the control's toolbar. Guardar and GuardarEnviar go at the front
    ''' before a separator; the Depurar, quarter and FicherosAdjuntos buttons go just before the
    ''' item keyed ToolStripSeparator3; the help and exit buttons go at the end.
    ''' </summary>
    Private Sub InicializarToolbar(ByVal esTrimestral As Boolean)

        Dim toolbarVisor As ToolStrip = Me.depuracion.ToolbarVisor
        Dim toolbarItem As ToolStripButton

        toolbarVisor.Items.Insert(0, New ToolStripSeparator)

        'Guardar y enviar ficheros
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.GuardarEnviar, AddressOf Me.menuGuardarEnviar_Click)
        toolbarItem.ToolTipText = Ayudas.frmDepuracion_menuGuardarEnviar_Tooltip
        toolbarVisor.Items.Insert(0, toolbarItem)

        ' The index is read after the two insertions at the front, and the item keyed
        ' ToolStripSeparator3 must be present for the inserts at pos below.
        Dim pos As Integer = toolbarVisor.Items.IndexOfKey("ToolStripSeparator3")

        'Ficheros adjuntos
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.FicherosAdjuntos, AddressOf Me.menuFicherosAdjuntos_Click)
        toolbarItem.ToolTipText = Ayudas.frmDepuracion_menuFicherosAdjuntos_Tooltip
        toolbarVisor.Items.Insert(pos, toolbarItem)

        If esTrimestral Then

            'Selección de trimestre
            btnTrimestre(0) = New ToolStripButton(String.Empty, My.Resources.primerTrim, AddressOf Me.menuPrimerTrimestre_Click)
            btnTrimestre(0).ToolTipText = Textos.frmDepuracion_menuPrimerTrimestre_Text
            btnTrimestre(1) = New ToolStripButton(String.Empty, My.Resources.segundoTrim, AddressOf Me.menuSegundoTrimestre_Click)
            btnTrimestre(1).ToolTipText = Textos.frmDepuracion_menuSegundoTrimestre_Text
            btnTrimestre(2) = New ToolStripButton(String.Empty, My.Resources.tercerTrim, AddressOf Me.menuTercerTrimestre_Click)
            btnTrimestre(2).ToolTipText = Textos.frmDepuracion_menuTercerTrimestre_Text
            btnTrimestre(3) = New ToolStripButton(String.Empty, My.Resources.cuartoTrim, AddressOf Me.menuCuartoTrimestre_Click)
            btnTrimestre(3).ToolTipText = Textos.frmDepuracion_menuCuartoTrimestre_Text

            ' Inserting at the same pos pushes earlier items to the right, so inserting 3, 2, 1, 0
            ' leaves the quarters in order 1 to 4. Depurar, inserted afterwards, lands before
            ' them: Depurar, T1, T2, T3, T4, FicherosAdjuntos, then the separator.
            toolbarVisor.Items.Insert(pos, btnTrimestre(3))
            toolbarVisor.Items.Insert(pos, btnTrimestre(2))
            toolbarVisor.Items.Insert(pos, btnTrimestre(1))
            toolbarVisor.Items.Insert(pos, btnTrimestre(0))

        End If

        'Depurar
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.Depurar, AddressOf Me.menuDepuracion_Click)
        toolbarItem.ToolTipText = Ayudas.frmDepuracion_menuDepuracion_Tooltip
        toolbarVisor.Items.Insert(pos, toolbarItem)
        Me.btnDepurar = toolbarItem

        'Guardar
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.Guardar, AddressOf Me.menuGuardar_Click)
        toolbarItem.ToolTipText = Ayudas.frmDepuracion_menuGuardar_Tooltip
        ' Inserted at 0 only after every insert at pos, so pos never needs adjusting.
        toolbarVisor.Items.Insert(0, toolbarItem)
        Me.btnSalvar = toolbarItem

        'Normas de cumplimentación
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.NormasCumplimentacion, AddressOf Me.menuNormasCumplimentacion_Click)
        toolbarItem.ToolTipText = Textos.frmDepuracion_menuNormasCumplimentacion
        toolbarVisor.Items.Add(toolbarItem)

        'Índice de ayuda
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.IndiceAyuda, AddressOf Me.menuIndiceAyuda_Click)
        toolbarItem.ToolTipText = Textos.frmDepuracion_menuIndiceAyuda
        toolbarVisor.Items.Add(toolbarItem)

        'Acerca de...
        toolbarItem = New ToolStripButton(String.Empty, My.Resources.AcercaDe, AddressOf Me.menuAcercaDe_Click)
        toolbarItem.ToolTipText = Textos.frmDepuracion_menuAcercaDe
        toolbarVisor.Items.Add(toolbarItem)

        'Salir
        toolbarVisor.Items.Add(New ToolStripSeparator)

        toolbarItem = New ToolStripButton(String.Empty, My.Resources.Salir, AddressOf Me.menuSalir_Click)
        toolbarItem.ToolTipText = Textos.frmDepuracion_menuSalir_Text
        toolbarVisor.Items.Add(toolbarItem)

    End Sub

#End Region

#Region "Guardar"

    ''' <summary>
    ''' Toggles the rule panel from the check state of menDepurar: unchecked means open the panel
    ''' and run debugging, checked means close it. With mostrarConfirmacion the user must confirm
    ''' before the panel opens. Nothing happens when the active field cannot be committed.
    ''' </summary>
    Private Sub Depurar(ByVal mostrarConfirmacion As Boolean)

        Dim cur As Cursor = Me.Cursor

        If depuracion.GuardaValorCampoActivo(True) = False Then
            Return
        End If

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both check marks are set before the question so they flip together, and they are
            ' reset if the answer is not Afirmativo.
            Dim activarDepuracion As Boolean = Not Me.menDepurar.Checked

            Me.menDepurar.Checked = activarDepuracion
            Me.btnDepurar.Checked = activarDepuracion
            If mostrarConfirmacion AndAlso activarDepuracion Then
                If GestorMensajes.Mensaje.MostrarPregunta(Missatges.ConfirmacionDepurarCuestionario, Textos.frmDepuracion_confirmacionDepurarCuestionario_Titulo, Me) <> GestorMensajes.Mensaje.Respuesta.Afirmativo Then
                    Me.menDepurar.Checked = False
                    Me.btnDepurar.Checked = False

                    Return

                End If
            End If

            Me.depuracion.MostrarDepuracion = activarDepuracion

            If activarDepuracion Then
                ' Only a real run sets _depuradoAlgunaVez and clears
                ' _modificacionesDespuesDepurar; closing the panel changes neither.
                Me.depuracion.Depurar()

                Me._depuradoAlgunaVez = True
                Me._modificacionesDespuesDepurar = False
            End If

        Catch ex As Exception
            Throw

        Finally
            ' The cursor is restored even when the run throws, and the exception still goes on to
            ' the caller.
            Me.Cursor = cur

        End Try

    End Sub

    ''' <summary>
    ''' Saves the questionnaire and returns True, or returns False with nothing stored when the
    ''' active field cannot be committed or the CNAE conversion check fails. validar is passed to
    ''' GuardaValorCampoActivo: the timer passes False and user saves pass True.
    ''' </summary>
    Private Function GuardarCuestionario(ByVal validar As Boolean) As Boolean

        If depuracion.GuardaValorCampoActivo(validar) = False Then
            Return False

        End If

        If clsValidarConversionCNAE09a25.ConvertirValidarCamposCNAE09Guardado(Me._idCuest, Me) = False Then
            GestorMensajes.Mensaje.MostrarExclamacion(Missatges.CNAE25NoAsignadoAntesGuardar, Me)
            Return False

        End If

        ' Documents are saved before the company's questionnaires. Afterwards Save is disabled and
        ' the configurator records that data were saved, which RealizarEnvioFicheros checks
        ' through DatosGrabados.
        Me._documentos.GuardaDocumentosCuestionario(Me._idCuest)
        clsCuestionario.GuardaCuestionariosEmpresa(Me._idCuest.COD_ID_EMPRESA, True)

        Me.EstablecerModificacionesPendientes(False)

        clsConfigurador.ActualizaGrabado(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, True)

        Me._salvadoAlgunaVez = True

        Return True

    End Function

    ''' <summary>
    ''' The interval in milliseconds is the minute count times 60000, so 10 minutes gives 600000.
    ''' Turning the timed save off stops and disables the timer.
    ''' </summary>
    Private Sub EstablecerTimerAutoguardar()

        If Me._autoguardar Then
            Me.timerAutoguardar.Enabled = True
            Me.timerAutoguardar.Interval = Me._minutosAutoguardar * 60000
            Me.timerAutoguardar.Start()
        Else
            Me.timerAutoguardar.Stop()
            Me.timerAutoguardar.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The control's callbacks are unsubscribed before unloading so none reaches unloaded data;
    ''' after a restore, InicializarDepuracion subscribes them again.
    ''' </summary>
    Private Sub DescargarCuestionario()

        depuracion.DesSuscribir()
        clsCuestionario.DescargaCuestionariosEmpresa(Me._idCuest.COD_ID_EMPRESA)
        Me._documentos.DescargaDocumentosCuestionario(Me._idCuest)

    End Sub

    ''' <summary>
    ''' Keeps the Save button, the Save menu item and _modificacionesPendientes in agreement;
    ''' btnSalvar and menSalvar must already exist.
    ''' </summary>
    Private Sub EstablecerModificacionesPendientes(ByVal modificaciones As Boolean)

        Me.btnSalvar.Enabled = modificaciones
        Me.menSalvar.Enabled = modificaciones
        Me._modificacionesPendientes = modificaciones

    End Sub

    ''' <summary>
    ''' Sending runs in this order: commit the field, save if changes are pending, store debug
    ''' results, require stored data, read the stored debugging state, force debugging when needed,
    ''' then raise EvRealizarEnvio. Each failed check returns without sending.
    ''' </summary>
    Private Sub RealizarEnvioFicheros()

        Dim esDepurado As Boolean
        Dim basicasCumplidas As Integer
        Dim basicasExplicadas As Integer
        Dim basicasIncumplidas As Integer
        Dim complementariasCumplidas As Integer
        Dim complementariasExplicadas As Integer
        Dim complementariasIncumplidas As Integer

        If depuracion.GuardaValorCampoActivo(True) = True Then
            ' With nothing pending the save is skipped; a failed save ends the send.
            If Not Me._modificacionesPendientes OrElse Me.GuardarCuestionario(True) Then
                Me.GuardarDatosDepuracion()

                If clsConfigurador.DatosGrabados(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa) = False Then

                    GestorMensajes.Mensaje.MostrarInformacion(Missatges.EmpresaNoTieneDatosGuardados, Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)

                    Return

                End If

                ' Set to False before the ByRef call, so the value going in means not debugged.
                esDepurado = False

                ' The quarterly status is read for the active quarter only; the annual call also
                ' returns complementary counts, which are not used here.
                If Me._esTrimestral Then
                    clsConfigurador.DameDepuracionCBT(Me._idCuest.COD_ID_EMPRESA, Me._idCuest.COD_TRIMESTRE, esDepurado, basicasCumplidas, basicasExplicadas, basicasIncumplidas)
                Else
                    clsConfigurador.DameDepuracionCBA(Me._idCuest.COD_ID_EMPRESA, esDepurado, basicasCumplidas, basicasExplicadas, basicasIncumplidas, complementariasCumplidas, complementariasExplicadas, complementariasIncumplidas)
                End If

                ' AndAlso binds tighter than OrElse, so this reads (changed since the last debug
                ' run AndAlso panel hidden) OrElse esDepurado = False. When esDepurado is
                ' False, the rules are re-run and nothing is sent, whatever the other flags say.
                If Me._modificacionesDespuesDepurar AndAlso depuracion.MostrarDepuracion = False OrElse esDepurado = False Then
                    GestorMensajes.Mensaje.MostrarInformacion(Missatges.ModificacionesEnCuestionarioPasoReglasEnvio, Missatges.MsgBox_Caption_GeneracionFicherosEnvio, Me)
                    Me.Depurar(False)

                    Return

                End If

                RaiseEvent EvRealizarEnvio(Me._documentos)

                ' After a quarterly send the latest allowed quarter is activated again with
                ' despuesDeEnviar = True, which clears the pending flags. The quarter controls are
                ' then re-enabled against TrimestreMaximoEnvio as it stands at that point.
                If Me._esTrimestral Then
                    Dim numTrimActivar As Integer = Math.Min(clsDatosGlobales.TrimestreMaximoEnvio, 4)

                    ActivarTrimestre(numTrimActivar, True, False)
                    ActivarMenusTrimestres()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the latest debugging counts in the configurator and returns True when the first
    ''' stored set has unmet or unevaluated rules; it stores nothing and returns False if debugging
    ''' never ran. Unevaluated rules count as unmet, so 3 unmet and 2 unevaluated store 5 and return
    ''' True.
    ''' </summary>
    Private Function GuardarDatosDepuracion() As Boolean

        If Not Me._depuradoAlgunaVez Then
            Return False
        End If

        If clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.eComercioBasico Then

            Dim resultadosCBA As stResultadoConjunto
            Dim resultadosBasCBA As stResultadoConjunto

            ' Sets are picked by their code: resultadosCBA receives the basic set and
            ' resultadosBasCBA the complementary set.
            For Each resultados As stResultadoConjunto In depuracion.ObtenerResultadosConjuntos()
                If resultados.codigo = clsDatosGlobales.ConjuntoReglasBasicas Then
                    resultadosCBA = resultados
                ElseIf resultados.codigo = clsDatosGlobales.ConjuntoReglasComplementarias Then
                    resultadosBasCBA = resultados
                End If
            Next

            clsConfigurador.ActualizaDepuracionCBA(clsDatosGlobales.CifEmpresa, True, resultadosCBA.numCumplidas, resultadosCBA.numExplicadas,
                                                resultadosCBA.numIncumplidas + resultadosCBA.numNoEvaluadas, resultadosBasCBA.numCumplidas,
                                                resultadosBasCBA.numExplicadas, resultadosBasCBA.numIncumplidas + resultadosBasCBA.numNoEvaluadas)

            ' --> Comprobamos si el CBA tiene relaciones incumplidas
            Return (resultadosCBA.numIncumplidas + resultadosCBA.numNoEvaluadas > 0)

        Else

            ' The quarterly form stores only the first set returned, under the active quarter held
            ' in clsDatosGlobales.Trimestre.
            Dim resultadosCBT As stResultadoConjunto = depuracion.ObtenerResultadosConjuntos(0)

            clsConfigurador.ActualizaDepuracionCBT(clsDatosGlobales.CifEmpresa, clsDatosGlobales.Trimestre, True, resultadosCBT.numCumplidas,
                                                resultadosCBT.numExplicadas, resultadosCBT.numIncumplidas + resultadosCBT.numNoEvaluadas)


            Return (resultadosCBT.numIncumplidas + resultadosCBT.numNoEvaluadas > 0)

        End If

    End Function

    ''' <summary>
    ''' Enables quarter i+1 when i is below TrimestreMaximoEnvio, so a maximum of 2 enables only the
    ''' first and second quarters. Used only on quarterly forms, whose arrays are filled.
    ''' </summary>
    Private Sub ActivarMenusTrimestres()

        For i As Integer = 0 To 3

            Me.btnTrimestre(i).Enabled = i < clsDatosGlobales.TrimestreMaximoEnvio
            menTrimestre(i).Enabled = i < clsDatosGlobales.TrimestreMaximoEnvio

        Next

    End Sub

    ''' <summary>
    ''' Switches the form to another quarter. Nothing happens when the active field cannot be
    ''' committed or the quarter is already active. Choosing a quarter below the latest allowed one
    ''' asks first unless the questionnaire is being initialized: with TrimestreMaximoEnvio = 3,
    ''' choosing 2 asks and choosing 3 does not.
    ''' </summary>
    Private Sub ActivarTrimestre(ByVal numTrimestre As Integer, ByVal despuesDeEnviar As Boolean, ByVal inicializandoCuest As Boolean)

        If Me.depuracion.GuardaValorCampoActivo(True) Then
            If numTrimestre > 4 Then
                clsCuestionario.DesactivarTrimestres(Me._idCuest)
            ElseIf clsCuestionario.TrimestreActivado(Me._idCuest, numTrimestre) = False Then
                'Si no es el último trimestre, preguntamos si quiere continuar
                If numTrimestre < clsDatosGlobales.TrimestreMaximoEnvio AndAlso inicializandoCuest = False AndAlso
                    GestorMensajes.Mensaje.MostrarPregunta(String.Format(Missatges.PreguntaCambioTrimestre, numTrimestre.ToString), Missatges.MsgBox_Caption_CambioTrimestre, Me) = GestorMensajes.Mensaje.Respuesta.Negativo Then

                    Exit Sub

                End If

                ' The menu and toolbar may not exist yet when this is called from
                ' InicializarDepuracion, hence the Nothing checks.
                If Me.menDepurar IsNot Nothing Then
                    Me.menDepurar.Checked = False
                End If
                If Me.btnDepurar IsNot Nothing Then
                    Me.btnDepurar.Checked = False
                End If
                ' The rule panel closes on a quarter change, so results for the previous quarter
                ' are not left on screen.
                Me.depuracion.MostrarDepuracion = False
                clsDatosGlobales.Trimestre = numTrimestre

                ' The quarter is set both globally and in the identifier before activation, since
                ' the calls below read it from _idCuest.
                Me._idCuest.COD_TRIMESTRE = numTrimestre

                clsCuestionario.ActivarTrimestre(Me._idCuest)
                clsCuestionario.TrimestreModificado(Me._idCuest, True)

                Me.Refresh()
                Me.depuracion.CambioTrimestre(Me._idCuest)

                ' After a send, the new quarter starts with nothing pending and no debugging owed.
                If despuesDeEnviar Then
                    Me.EstablecerModificacionesPendientes(False)
                    Me._modificacionesDespuesDepurar = False

                End If

                Me.Refresh()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Produces the unmet-rules PDF in the questionnaire's data folder and opens it, running
    ''' debugging first if it never ran. If the report file is locked, a notice is shown and nothing
    ''' is regenerated.
    ''' </summary>
    Private Sub ImprimirRelacionesIncumplidas()

        Try
            Me.Cursor = Cursors.WaitCursor

            If Not Me._depuradoAlgunaVez Then
                Me.Depurar(False)
            End If

            Dim directorio As String = clsComunesAlviLia.ObtenerRutaDatos(Me._idCuest)

            If clsInformes.FicheroInformeBloqueado(clsInformes.eTipoInforme.eInformeRelacionesIncumplidas, clsInformes.eFormatoInforme.ePDF, directorio) Then
                GestorMensajes.Mensaje.MostrarInformacion(Missatges.VisorPDFInformeBloqueado, Missatges.MsgBox_Caption_ImprimirInforme, Me)
                Exit Sub
            End If

            Dim rutaInforme As String = clsInformes.GeneraInforme(clsInformes.eTipoInforme.eInformeRelacionesIncumplidas,
                                            clsInformes.eFormatoInforme.ePDF, Me._idCuest, directorio, Nothing)

            ' The Finally block resets the cursor again on every path, including errors.
            Me.Cursor = Cursors.Default


            'Check the path.
            If rutaInforme <> String.Empty Then
                Try
                    ' A failure to open the file is reported as a missing PDF viewer; the
                    ' generated report stays in place.
                    clsAbrirDocumento.Abrir(rutaInforme.ToString())
                Catch exc As Exception
                    GestorMensajes.Mensaje.MostrarError(Missatges.VisorPDFInexistente, exc, Missatges.MsgBox_Caption_ImprimirInforme, Me)
                End Try
            End If


        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub MostrarAyudaDepuracion()

        Dim frm As New frmAyudaDepuracion

        frm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Imports XBRL data into the loaded questionnaire. The active field is committed and pending
    ''' changes are saved first, aborting if either fails; the host then imports through
    ''' EvImportarXBRL and the control is refreshed if it reports success. The timed save is blocked
    ''' throughout.
    ''' </summary>
    Private Sub ImportarXBRL()

        Try
            Me._bloqueaAutoguardar = True

            If Me.depuracion.GuardaValorCampoActivo(True) = False Then
                Exit Sub
            End If

            If Me._modificacionesPendientes Then
                If Me.GuardarCuestionario(True) = False Then
                    Exit Sub
                End If
            End If

            Dim importar As Boolean = False
            RaiseEvent EvImportarXBRL(Me._idCuest, importar)

            If importar Then
                Me.depuracion.Refresh()
            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as ImportarXBRL, but through EvImportarDisquete, passing
    ''' mostrarPantallaInicial on.
    ''' </summary>
    Private Sub ImportarDisquete(ByVal mostrarPantallaInicial As Boolean)

        Try
            Me._bloqueaAutoguardar = True

            If Me.depuracion.GuardaValorCampoActivo(True) = False Then
                Exit Sub
            End If

            If Me._modificacionesPendientes Then
                Me.GuardarCuestionario(True)
            End If

            Dim importar As Boolean = False
            RaiseEvent EvImportarDisquete(Me._idCuest, mostrarPantallaInicial, importar)

            If importar Then
                Me.depuracion.Refresh()
            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as ImportarDisquete, but through EvImportarD2.
    ''' </summary>
    Private Sub ImportarD2()

        Try
            Me._bloqueaAutoguardar = True

            If Me.depuracion.GuardaValorCampoActivo(True) = False Then
                Exit Sub
            End If

            If Me._modificacionesPendientes Then
                Me.GuardarCuestionario(True)
            End If

            Dim importar As Boolean = False
            RaiseEvent EvImportarD2(Me._idCuest, importar)

            If importar Then
                Me.depuracion.Refresh()
            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

#End Region

#Region "Control de eventos de los menús y toolbar"

    ''' <summary>
    ''' User save: the timer is blocked for its duration, and errors are shown rather than thrown.
    ''' </summary>
    Private Sub menuGuardar_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True
            Me.GuardarCuestionario(True)

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' Runs the send flow with the timed save blocked, so a tick cannot save between its checks.
    ''' </summary>
    Private Sub menuGuardarEnviar_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True
            Me.RealizarEnvioFicheros()

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' The dialog is seeded with the current setting and interval; only OK applies the new values
    ''' and restarts or stops the timer.
    ''' </summary>
    Private Sub menuGuardarAutomatico_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As frmGuardadoAutomatico

        Try
            frm = New frmGuardadoAutomatico
            frm.GuardadoAutomatico = Me._autoguardar
            frm.Minutos = Me._minutosAutoguardar

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me._autoguardar = frm.GuardadoAutomatico
                Me._minutosAutoguardar = frm.Minutos

                Me.EstablecerTimerAutoguardar()

            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    ''' <summary>
    ''' XBRL export requires a saved questionnaire. It runs debugging when the panel is hidden,
    ''' stores the results, and exports when the basic set has no unmet or unevaluated rules or when
    ''' the user accepts exporting anyway.
    ''' </summary>
    Private Sub menuExportarXBRL_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True

            If Me.depuracion.GuardaValorCampoActivo(True) = False Then
                Exit Sub
            End If

            If Me._modificacionesPendientes Then
                GestorMensajes.Mensaje.MostrarInformacion(Missatges.NecesarioGuardarCuestionarioAntesExportarXBRL, Missatges.MsgBox_Caption_ExportacionXBRL, Me)
                Exit Sub
            End If

            If Me.depuracion.MostrarDepuracion = False Then
                Me.Depurar(False)

            End If

            ' GuardarDatosDepuracion returns False both when no rule is unmet and when debugging
            ' never ran, so in either case the export proceeds without the question.
            If Not Me.GuardarDatosDepuracion() OrElse
                GestorMensajes.Mensaje.MostrarPregunta(Missatges.IncumplimientoRelacionesBasicasExportarXBRL, Missatges.MsgBox_Caption_ExportacionXBRL, Me) = GestorMensajes.Mensaje.Respuesta.Afirmativo Then

                RaiseEvent EvExportarXBRL()

            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    Private Sub menuImportarXBRL_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ImportarXBRL()

    End Sub

    Private Sub menuImportarDisquete_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ImportarDisquete(False)

    End Sub

    Private Sub menuImportarD2_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ImportarD2()

    End Sub

    ''' <summary>
    ''' Backup generation needs a committed field and nothing pending; it passes the shared
    ''' documents object to the backup dialog.
    ''' </summary>
    Private Sub menuCopiaSeguridadGenerar_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True

            If Me.depuracion.GuardaValorCampoActivo(True) = False Then
                Exit Sub
            End If

            If Me._modificacionesPendientes Then
                Mensaje.MostrarInformacion(Missatges.CambiosPendientesAntesRealizarCopia, Me)
                Exit Sub
            End If

            Dim frm As New frmGeneracionCopiaSeguridad(Me._idCuest, Me._documentos)
            Call frm.ShowDialog(Me)

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' After a restore the questionnaire is unloaded and initialized again with the panel
    ''' visibility unchanged, then marked as having nothing pending.
    ''' </summary>
    Private Sub menuCopiaSeguridadRecuperar_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True

            Dim frm As New frmRecuperacionCopiaSeguridad(Me._idCuest)

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Me.Cursor = Cursors.WaitCursor

                Me.DescargarCuestionario()
                ' InicializarDepuracion resets every flag and subscription and restarts the timer
                ' at the default ten minutes.
                Me.InicializarDepuracion(Me._idCuest, Me.depuracion.MostrarDepuracion)
                Me.EstablecerModificacionesPendientes(False)

                Me.depuracion.Refresh()

            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub menuRecepcionFicherosCifrados_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim fich As String

        Try
            ' Starts a separate executable from the program's run folder; Process.Start returns
            ' without waiting for it.
            fich = "Cyrania.CDRom.MenuPrincipal.DescifradoFicheros.Cliente.exe"
            Process.Start(IO.Path.Combine(DirectoriosCuestionarios.DirectorioEjecucion, fich))

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuVerDirectorioTrabajo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim dirEntrada As String

        Try
            ' Opens the working folder selected for the current questionnaire type through
            ' clsAbrirDocumento.
            dirEntrada = ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(clsDatosGlobales.TipoCuestionario)
            clsAbrirDocumento.Abrir(dirEntrada)

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' Closing goes through the FormClosing handler, which may cancel it.
            Me.Close()

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuDepuracion_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The menu item and toolbar button ask for confirmation before the panel opens.
            Me.Depurar(True)

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuFicherosAdjuntos_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Me._bloqueaAutoguardar = True
            Dim frm As New frmFicherosAdjuntos
            frm.InicializaAdjuntos(Me._idCuest, Me._documentos)
            frm.ShowDialog(Me)

            ' Attachment changes reported by the dialog count as questionnaire changes, enabling
            ' Save and marking debugging as stale.
            If frm.AdjuntosModificados Then
                Me.CuestionarioModificado()

            End If

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        Finally
            Me._bloqueaAutoguardar = False

        End Try

    End Sub

    ''' <summary>
    ''' Turning automatic calculation on needs confirmation and turning it off does not; the check
    ''' mark is read back from the stored setting after the change.
    ''' </summary>
    Private Sub menuCalculoAutomaticoPartidas_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim nuevoValor As Boolean = Not Me.menCalculoAutomaticoPartidas.Checked
            If nuevoValor AndAlso GestorMensajes.Mensaje.MostrarPregunta(Missatges.PreguntaActivarRecalculoAutomaticoPartidas, Me) = Mensaje.Respuesta.Negativo Then
                Exit Sub
            End If

            clsCuestionario.CalculoAutomaticoPartidas(Me._idCuest, nuevoValor)
            Me.menCalculoAutomaticoPartidas.Checked = clsCuestionario.TieneCalculoAutomaticoPartidas(Me._idCuest)
            Me.depuracion.Refresh()

        Catch ex As ApplicationException
            GestorMensajes.Mensaje.MostrarExclamacion(ex.ToString, Me)

        Catch ex As Exception
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuIndiceAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        RaiseEvent EvMostrarAyuda()

    End Sub

    Private Sub menuConsultasIncidencias_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New frmContactoCB

        frm.ShowDialog(Me)

    End Sub

    Private Sub menuFAQs_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New frmFAQs

        frm.ShowDialog(Me)

    End Sub

    Private Sub menuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New frmAcercaDe

        frm.ShowDialog(Me)

    End Sub

    Private Sub menuNormasCumplimentacion_Click(sender As Object, e As EventArgs)

        RaiseEvent EvNormasCumplimentacion()

    End Sub

    Private Sub menuTablaConversionCNAE09a25_Click(sender As Object, e As EventArgs)

        RaiseEvent EvTablaConversionCNAE09a25()

    End Sub

    Private Sub menuNotasExplicativasCNAE09_Click(sender As Object, e As EventArgs)

        RaiseEvent EvNotasExplicativasCNAE09()

    End Sub

    Private Sub menuNotasExplicativasCNAE25_Click(sender As Object, e As EventArgs)

        RaiseEvent EvNotasExplicativasCNAE25()

    End Sub

    Private Sub menuImprimirRelacionesIncumplidas_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The report is printed only when the active field can be committed.
        If depuracion.GuardaValorCampoActivo(True) = False Then
            Exit Sub
        End If

        Me.ImprimirRelacionesIncumplidas()

    End Sub

    Private Sub menuImprimirCorrespondenciaPGC_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The correspondence PDF is expected in the help folder; if it is missing, the user
            ' sees its full path.
            Dim rutaFicheroPGC As String = IO.Path.Combine(DirectoriosCuestionarios.Ayuda, "CBTPGC2008.pdf")
            If File.Exists(rutaFicheroPGC) Then
                clsAbrirDocumento.Abrir(rutaFicheroPGC)
            Else
                Dim msg As String = String.Format(Missatges.FicheroNoEncontrado, rutaFicheroPGC)
                Dim caption As String = Missatges.MsgBox_Caption_Aviso
                GestorMensajes.Mensaje.MostrarExclamacion(msg, caption, Me)
            End If

        Catch ex As Exception
            ' --> Mostramos un mensaje de error
            GestorMensajes.Mensaje.MostrarError(ex, Me)

        End Try

    End Sub

    Private Sub menuPrimerTrimestre_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Each quarter item passes its number to ActivarTrimestre, with neither a send nor
        ' initialization in progress.
        Me.ActivarTrimestre(1, False, False)

    End Sub

    Private Sub menuSegundoTrimestre_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ActivarTrimestre(2, False, False)

    End Sub

    Private Sub menuTercerTrimestre_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ActivarTrimestre(3, False, False)

    End Sub

    Private Sub menuCuartoTrimestre_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.ActivarTrimestre(4, False, False)

    End Sub

    ''' <summary>
    ''' Realiza tras un delay de 100 milesimas escribir un valor para el SetValor no 
    ''' interfiera en la reasignación del foco del control de libre del cnae de 2009 cuando
    ''' se aplique el conversor de la 4ª cifra a la 5ª.
    ''' </summary>
    Private Async Sub EstablecerValorSituarAsync(ByVal campo As String, ByVal valor As String)
        ' The short delay lets the focus change in progress finish before the value is touched.
        Await Task.Delay(100)

        ' Selecting an empty field and then campo, once to cut the text and once to paste it back,
        ' pushes the same value through the control's editing path again. SafeInvoke runs this on
        ' the form's thread.
        Me.SafeInvoke(Sub()
                          Me.depuracion.SituarCampo("")
                          Me.depuracion.SituarCampo(campo)
                          Me.depuracion.CortarTexto()

                          Me.depuracion.SituarCampo("")
                          Me.depuracion.SituarCampo(campo)
                          Me.depuracion.PegarTexto()
                      End Sub)

    End Sub

#End Region

#End Region

End Class
