' Drives the client's start-up: once shown, the form checks the working directory, runs a login
' and company-setup dialogue, and then opens the main questionnaire window modally. The setup step
' uses the login and the stored configuration to decide whether the company still needs a
' questionnaire subtype for the current year. It gets one by importing the previous year's data,
' by importing from a disk, or through frmTamano. Each of those routes then records the subtype,
' sets the stored page to 1 and resets the CBA depuration values. The results pass through shared
' state in clsDatosGlobales, so the CIF and subtype must be set before AltaTamanoEmpresa runs. A
' Retry result from the main window sends the user back to login, and any other ending closes this
' form.
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.XBRL.Negocio
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Cuestionarios.Controles

Public Class frmInicial

    ''' <summary>
    ''' Loops over login and setup until a pass leaves H_TerminoProceso True. Every Cancel, Retry or
    ''' contact answer sets it back to False and so forces another login. Each successful subtype
    ''' route returns True at once. Closing the login dialog with anything but OK ends the loop and
    ''' returns False.
    ''' </summary>
    Private Function Entrada() As Boolean

        Dim myResult As System.Windows.Forms.DialogResult

        Dim H_TerminoProceso As Boolean = False
        Dim H_LoginEnSitio As Boolean = True
        Dim H_IncidenciasNuevoQuestAnual As Boolean = False
        Dim TituloVentanaLogin As String = My.Resources.Textos.frmPrincipal_Text
        ' Uses the main window title without its last character as the login title; for example, a
        ' six-character title becomes its first five characters.
        TituloVentanaLogin = TituloVentanaLogin.Substring(0, TituloVentanaLogin.Length - 1)

        '********************************************
        '*                 LOGIN                    *
        '********************************************

        Dim Login As New frmLogin(TituloVentanaLogin, My.Resources.CBA_login, My.Resources.CBA_codigo)


        Do While Not H_TerminoProceso

            ' Assume this pass finishes; any branch that needs a new login sets this back to
            ' False.
            H_TerminoProceso = True

            If H_LoginEnSitio Then

                myResult = Login.ShowDialog(Me)
                ' The login is modal to this form, and afterwards the form is moved back to the
                ' cursor's screen.
                ResituaVentana()

            Else

                myResult = DialogResult.OK

            End If

            If myResult = Windows.Forms.DialogResult.OK Then

                ' Copied into shared state because DatosGrabados, ImportaDatosAnterior and
                ' AltaTamanoEmpresa all take the company from clsDatosGlobales.
                clsDatosGlobales.CifEmpresa = Login.CIF
                clsDatosGlobales.CodigoAcceso = Login.CodigoEmpresa

                '************************************
                '*     OBTENCIÓN DE DATOS DE LA       *
                '*      BASE DE DATOS LOCAL (XML)     *
                '************************************

                If Login.EsEmpresaNueva Then
                    'Para una empresa nueva no se requiere comprobar si ya se ha grabado el type de empresa para el año en curso

                    H_IncidenciasNuevoQuestAnual = True

                Else
                    'Para todas las empresas antiguas se comprueba si el type de empresa ha sido previamente grabada para el año en curso
                    'Esto es así porque si para una empresa antigua (CIF ya registrado en el Manager de años anteriores)
                    'decide no realizar el cuestionario para el año actual tampoco se le creará ninguna entrada nueva
                    'en el Manager, con lo cual me valdrá con este check

                    H_IncidenciasNuevoQuestAnual = Not clsConfigurador.DatosGrabados(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa)

                End If

                clsComunesAlviLia.CrearRutaDatos(clsDatosGlobales.IdCuest)

                ' True for a new company, or for a known CIF with no saved data for this
                ' questionnaire type. Otherwise the subtype already stored for the CIF is reused
                ' and the loop ends with the login result.
                If H_IncidenciasNuevoQuestAnual Then

                    Dim subtipo As String = String.Empty
                    ' ********************************************
                    ' *          SOLICITUD DE DISQUETE           *
                    ' ********************************************
                    ' Comprobar antes si el Banco ya ha recibido datos de años anteriores recibidos por disquete o enviados por el PH
                    If ImportaDatosAnterior(clsDatosGlobales.CifEmpresa, clsDatosGlobales.TipoCuestionario, subtipo) Then
                        ' The previous-year import succeeded. The CNAE list is loaded, the subtype
                        ' found in the old configuration is set again in shared state, and it is
                        ' then recorded with AltaTamanoEmpresa.
                        clsCnaes.CargarListaCnaes(clsDatosGlobales.IdCuest)
                        clsDatosGlobales.SubTipoCuestionario = Constantes.SubtipoString2Enum(subtipo)
                        AltaTamanoEmpresa()
                        GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_ImportacionAnterior_Fin, My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Me)
                        GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_FacilidadesCumplimentacion_Mensaje5, My.Resources.Missatges.MsgBox_Caption_FacilidadesCumplimentacion_Mensaje5, Me)
                        Return True
                    Else
                        ' First question: Yes leads to the disk import, No to a second question,
                        ' and Retry back to the login.
                        Dim myRRespuesta As GestorMensajes.Mensaje.Respuesta = GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmInicial_EmpresaCyraniaRecibido_Mensaje1, My.Resources.Missatges.MsgBox_Caption_NombreAplicacion, GestorMensajes.Mensaje.Respuesta.SiAceptar, True, Me)
                        Select Case myRRespuesta

                            Case GestorMensajes.Mensaje.Respuesta.SiAceptar

                                Dim importacionForm = New frmImportacionDisquete(clsDatosGlobales.IdCuest, True, False)
                                Dim myResultDatosBase As DialogResult = importacionForm.ShowDialog()
                                ResituaVentana()
                                ' Any result but OK from the import dialog returns to the login
                                ' instead of recording a subtype.
                                If myResultDatosBase = Windows.Forms.DialogResult.OK Then
                                    clsDatosGlobales.SubTipoCuestionario = importacionForm.SubtipoCuestionario
                                    AltaTamanoEmpresa()
                                    GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_FacilidadesCumplimentacion_Mensaje5, My.Resources.Missatges.MsgBox_Caption_FacilidadesCumplimentacion_Mensaje5, Me)

                                    Return True
                                Else
                                    H_TerminoProceso = False
                                    H_LoginEnSitio = True
                                End If

                            Case GestorMensajes.Mensaje.Respuesta.NoCancelar

                                ' Second question: Yes shows a contact message and returns to the
                                ' login, No lets the subtype be chosen by hand, and Retry returns
                                ' to the login.
                                myRRespuesta = GestorMensajes.Mensaje.MostrarPregunta(My.Resources.Missatges.frmInicial_EmpresaColaboro_Mensaje2, My.Resources.Missatges.MsgBox_Caption_NombreAplicacion, GestorMensajes.Mensaje.Respuesta.SiAceptar, True, Me)

                                Select Case myRRespuesta

                                    Case GestorMensajes.Mensaje.Respuesta.SiAceptar
                                        GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_ContactarCB_Mensaje3, My.Resources.Missatges.MsgBox_Caption_NombreAplicacion, Me)
                                        H_TerminoProceso = False
                                        H_LoginEnSitio = True

                                    Case GestorMensajes.Mensaje.Respuesta.NoCancelar

                                        ' The subtype comes from frmTamano when no earlier data is
                                        ' used. Closing that form without OK returns to the login.
                                        Dim frm As New frmTamano
                                        Dim myResultTamano As DialogResult = frm.ShowDialog(Me)
                                        ResituaVentana()
                                        If myResultTamano = Windows.Forms.DialogResult.OK Then

                                            clsDatosGlobales.SubTipoCuestionario = frm.SubTipoCuestionario
                                            AltaTamanoEmpresa()
                                            GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_FacilidadesCumplimentacion_Mensaje4, My.Resources.Missatges.MsgBox_Caption_FacilidadesCumplimentacion_Mensaje4, Me)

                                            Return True
                                        Else
                                            H_TerminoProceso = False
                                            H_LoginEnSitio = True
                                        End If

                                    Case GestorMensajes.Mensaje.Respuesta.Reintentar
                                        H_TerminoProceso = False
                                        H_LoginEnSitio = True
                                End Select

                            Case GestorMensajes.Mensaje.Respuesta.Reintentar
                                H_TerminoProceso = False
                                H_LoginEnSitio = True
                        End Select
                    End If

                Else

                    '***************************************************************
                    '* Existe ya la Empresa.................... EXISTE EMPRESA     *
                    '***************************************************************

                    'Recuperar el subtipo de cuestionario realizado
                    clsDatosGlobales.SubTipoCuestionario = clsConfigurador.DameSubTipoCuestionario(clsDatosGlobales.CifEmpresa)
                End If
            End If

        Loop

        ' Reached only when the loop ends without an explicit Return. This gives True after an OK
        ' login for an already registered company, and False after a cancelled login.
        Return myResult = Windows.Forms.DialogResult.OK

    End Function

    ''' <summary>
    ''' Sets the title and requests a zero size, so the form takes as little room as the platform
    ''' allows while it acts as owner of the dialogs.
    ''' </summary>
    Private Sub Inicializa()
        Me.Text = My.Resources.Textos.frmInicial_Text
        Me.Size = New Size(0, 0)
    End Sub
    ''' <summary>
    ''' Tries to restore the company from the previous year's configuration for this questionnaire
    ''' type. Returns False with subtipo empty when there is no such configuration, no row for the
    ''' CIF, or a row without a subtype. Returns False after showing an error when building the
    ''' importer or importing throws. In that case subtipo and the shared subtype may already hold
    ''' the old value, though the caller ignores subtipo on False.
    ''' </summary>
    Private Function ImportaDatosAnterior(ByVal CIF As String, ByVal tipo As Enumeraciones.enumTipoCuestionario, ByRef subtipo As String) As Boolean
        subtipo = String.Empty
        Dim Configurador As DSTConfigCuestionarios = clsConfigurador.DameConfiguracionAnterior(tipo)

        If Configurador Is Nothing Then
            Return False
        Else
            Dim FilaEmpresaAnterior As DSTConfigCuestionarios.DATOS_EMPRESARow = Configurador.DATOS_EMPRESA.FindByCIF(CIF)

            ' Both checks are needed: FindByCIF gives Nothing for an unknown CIF, and reading
            ' SUBTIPO_CUESTIONARIO on a null column would fail.
            If Not FilaEmpresaAnterior Is Nothing AndAlso Not FilaEmpresaAnterior.IsSUBTIPO_CUESTIONARIONull Then
                GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_ImportacionAnterior_Inicio, My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Me)
                Dim importador As clsImportacionAnoAnterior

                Try
                    importador = New clsImportacionAnoAnterior(New Negocio.ImportadorAlviLia(), clsDatosGlobales.ImportadorClaves, False)
                    'Actualizar el subtipo del cuestionario
                    subtipo = FilaEmpresaAnterior.SUBTIPO_CUESTIONARIO
                    clsDatosGlobales.SubTipoCuestionario = Constantes.SubtipoString2Enum(subtipo)
                    importador.ImportarDatosCuestionarioAnterior(clsDatosGlobales.IdCuest, String.Empty)

                    Return True
                Catch ex As Exception
                    GestorMensajes.Mensaje.MostrarError(String.Format(My.Resources.Missatges.ErrorRecuperandoFicheroAnterior, ""), ex, My.Resources.Missatges.MsgBox_Caption_ImportacionAnterior, Me)
                    Return False
                End Try
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Stores the subtype for the current CIF and type, sets the stored page to 1, and writes False
    ''' and zeros to the CBA depuration record. Callers must set SubTipoCuestionario first, because
    ''' it is read from shared state here.
    ''' </summary>
    Private Sub AltaTamanoEmpresa()

        clsConfigurador.ActualizaSubTipoCuestionario(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, clsDatosGlobales.SubTipoCuestionario)
        clsConfigurador.ActualizaPaginaCuestionario(clsDatosGlobales.TipoCuestionario, clsDatosGlobales.CifEmpresa, 1)
        clsConfigurador.ActualizaDepuracionCBA(clsDatosGlobales.CifEmpresa, False, 0, 0, 0, 0, 0, 0)

    End Sub

    ''' <summary>
    ''' Moves the form to the cursor before centring it, so the centring starts from the monitor the
    ''' user is on. Layout is suspended so both moves are applied together.
    ''' </summary>
    Private Sub ResituaVentana()
        Me.SuspendLayout()
        Dim myScreen As Screen = Screen.FromPoint(Cursor.Position)
        Me.Location = Cursor.Position
        Me.CenterToScreen()
        Me.ResumeLayout()

    End Sub
    Private Sub frmInicial_Load(sender As Object, e As EventArgs) Handles Me.Load
        Inicializa()
    End Sub

    ' Mono raises Shown each time the window is shown again (the Me.Show after Retry): only the first counts.
    Private _mostrada As Boolean

    ''' <summary>
    ''' The whole flow runs here, after the form is displayed, because every dialog in it uses this
    ''' form as owner.
    ''' </summary>
    Private Sub frmInicial_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If _mostrada Then Exit Sub
        _mostrada = True
        Try
            ' Without a usable working directory the form closes before any login is shown.
            If Not clsDirectorioTrabajo.ComprobarDirectorioTrabajo() Then
                Me.Close()
                Return
            End If

            Dim terminado As Boolean = False
            Do While Not terminado

                ' Each pass starts with a fresh login, and a Retry from the main window loops back
                ' here.
                If Entrada() Then

                    GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_RecuerdeMilesEuros, My.Resources.Missatges.MsgBox_Caption_UnidadCuenta, Me)
                    GestorMensajes.Mensaje.MostrarInformacion(My.Resources.Missatges.frmInicial_SeSolicitaCNAE25, Me)
                    ' Hidden rather than closed, so it can own the main window and be shown again
                    ' after a Retry.
                    Me.Hide()

                    Dim frmPrincipal As New frmPrincipal
                    Dim resultadoPrincipal As DialogResult = frmPrincipal.ShowDialog(Me)
                    ' ShowDialog does not dispose the form, so each instance is disposed here and
                    ' a new one is created on the next pass.
                    frmPrincipal.Dispose()
                    If resultadoPrincipal = DialogResult.Retry Then
                        Me.Show()
                        ResituaVentana()
                    Else
                        terminado = True
                        Me.Close()
                    End If

                Else

                    terminado = True
                    Me.Close()

                End If

            Loop
        Catch ex As Exception
            ' Exceptions from the directory check, Entrada or the main window are all reported
            ' here against this form.
            clsMensajes.MostrarMensajeError(ex, Me)
        End Try
    End Sub
End Class
