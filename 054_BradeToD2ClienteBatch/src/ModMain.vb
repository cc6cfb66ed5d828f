' Runs a command-line batch front end for deposit folders. Main reads a verb from the first
' argument and has the matching InterpretaPArametros method check the rest. It stores the working
' directory in the shared PathTrabajo.pathDirTrabajoBatch and hands off to one handler per verb.
' Most handlers reset an error file, run the update check, load the deposit through
' GestorDepositos and reject deposits they cannot treat. They then publish it in
' Globales.DepositoActual next to a new frmPrincipal before doing their work. The handlers end
' through FinProceso, whose exit code is the program's result: 0 for success, and 1 or 2 for
' warnings or failures depending on the verb.
Imports System.Globalization
Imports BradeTo.D2.Utiles
Imports System.Threading
Imports BradeTo.D2.Cliente
Imports System.Windows.Forms
Imports System.IO
Imports System.Reflection

''' <summary>
''' Every member is module-level, so Main and the handlers share state only through Globales,
''' PathTrabajo and the files on disk, never through fields of their own.
''' </summary>
Public Module ModMain

#Region "Variables"

#End Region

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the thread that calls Application.Run,
    ''' and several verbs show a form on this thread.
    ''' </summary>
    <STAThread()>
    Public Sub Main(ByVal args() As String)
        ' Any exception that escapes a handler lands in the Catch at the end, which prints it and
        ' exits with 2. Handlers that already called FinProceso never return here, because the
        ' process has ended.
        Try

            ' A CultureInfo built from the name is a writable instance, so its NumberFormat
            ' separators can be changed before it is put back on the thread.
            Dim NombreCultura = System.Threading.Thread.CurrentThread.CurrentCulture.Name
            Dim Cultura As New System.Globalization.CultureInfo(NombreCultura)
            ' Forces a comma as the decimal separator and a period as the group separator for the
            ' whole thread, whatever the machine's regional settings. For example, 1234.5
            ' formatted with "N1" then reads "1.234,5". The culture is only reassigned when at
            ' least one separator differed.
            If Cultura.NumberFormat.NumberDecimalSeparator <> "," Then
                Cultura.NumberFormat.NumberDecimalSeparator = ","
                System.Threading.Thread.CurrentThread.CurrentCulture = Cultura
            End If

            ' This check is kept apart from the decimal one because either separator can differ on
            ' its own. The same modified instance is assigned again in that case.
            If Cultura.NumberFormat.NumberGroupSeparator <> "." Then
                Cultura.NumberFormat.NumberGroupSeparator = "."
                System.Threading.Thread.CurrentThread.CurrentCulture = Cultura
            End If

            ' Without arguments, or with an unknown verb in the final Else, the program prints a
            ' message and exits with code 1. No error file is written in either case.
            If args.Length > 0 Then

                ' Verbs are compared after ToUpper, so "/abrir", "/Abrir" and "/ABRIR" select the
                ' same branch. Everything after the verb is left to the matching
                ' InterpretaPArametros method.
                If args(0).ToUpper = "/ABRIR" Then

                    Dim Nombre As String = ""

                    Dim dirTrabajoAbrir As String = ""
                    Dim ParamsFicherosErrores_NA As String = ""
                    ' The validator receives the empty locals, and the handler is called with
                    ' whatever they hold afterwards. Every branch except the two form-based ones
                    ' stores the working directory in PathTrabajo.pathDirTrabajoBatch before
                    ' calling its handler.
                    InterpretaPArametros.ValidaParametrosAbrir(args, Nombre, dirTrabajoAbrir, ParamsFicherosErrores_NA)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoAbrir
                    AbrirDeposito(dirTrabajoAbrir, Nombre, ParamsFicherosErrores_NA)

                ElseIf args(0).ToUpper = "/BORRAR" Then

                    Dim dirTrabajoBorrar As String = ""

                    Dim NombreB As String = ""
                    InterpretaPArametros.ValidaParametrosBorrar(args, NombreB, dirTrabajoBorrar)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoBorrar

                    ' BorrarDeposito takes no error file, so this verb reports only through its
                    ' exit code.
                    BorrarDeposito(dirTrabajoBorrar, NombreB)

                ElseIf args(0).ToUpper = "/CARGAR" Then

                    Dim NombreDep As String = ""
                    Dim Descripcion As String = ""
                    Dim paramZip As String = ""
                    Dim dirTrabajo As String = ""

                    Dim ParamsFicherosErrores As String = ""

                    ' paramZip is the archive to import. It reaches CargarDeposito as ficheroZIP,
                    ' and ParamsFicherosErrores becomes the error file written during the load.
                    InterpretaPArametros.ValidaParametrosCargar(args, NombreDep, Descripcion, dirTrabajo, paramZip, ParamsFicherosErrores)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajo

                    CargarDeposito(dirTrabajo, NombreDep, Descripcion, paramZip, ParamsFicherosErrores)

                ElseIf args(0).ToUpper = "/VALIDAR" Then

                    Dim dirTrabajoValidar As String = ""

                    Dim NombreD As String = ""
                    Dim ficheroErrores As String = ""
                    InterpretaPArametros.ValidaParametrosValidar(args, NombreD, dirTrabajoValidar, ficheroErrores)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoValidar

                    ValidarDeposito(dirTrabajoValidar, NombreD, ficheroErrores)

                ElseIf args(0).ToUpper = "/ENVIAR" Then

                    Dim NombreDepEnv As String = ""

                    Dim dirTrabajoEnviar As String = ""
                    Dim dirSalida As String = ""
                    Dim ForzarEnvio As Boolean
                    Dim FicheroErroresEnv As String = ""
                    Dim pathFicheroPDF_Certificado As String = ""

                    ' ForzarEnvio lets GenerarEnvio carry on past failed checks. The "ENVIAR" tag
                    ' selects the full send checks and the certificate handling inside that
                    ' method.
                    InterpretaPArametros.ValidaParametrosEnvio(args, NombreDepEnv, dirTrabajoEnviar, dirSalida, FicheroErroresEnv, ForzarEnvio, pathFicheroPDF_Certificado)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoEnviar

                    GenerarEnvio(dirTrabajoEnviar, NombreDepEnv, dirSalida, ForzarEnvio, FicheroErroresEnv, pathFicheroPDF_Certificado, "ENVIAR")

                ElseIf args(0).ToUpper = "/PREGENERAR" Then

                    Dim NombreDepEnv As String = ""

                    Dim dirTrabajoEnviar As String = ""
                    Dim FicheroErroresEnv As String = ""
                    Dim dirSalida As String = ""

                    InterpretaPArametros.ValidaParametrosPreGenerar(args, NombreDepEnv, dirTrabajoEnviar, FicheroErroresEnv)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoEnviar

                    ' Pregeneration always writes under the deposit's own folder. For example,
                    ' dirTrabajo "D:\Trabajo" with name "EMP1" gives
                    ' "D:\Trabajo\EMP1\Presentacion". It never forces and passes no certificate.
                    dirSalida = IO.Path.Combine(IO.Path.Combine(dirTrabajoEnviar, NombreDepEnv), "Presentacion")
                    GenerarEnvio(dirTrabajoEnviar, NombreDepEnv, dirSalida, False, FicheroErroresEnv, "", "PREGENERAR")

                ElseIf args(0).ToUpper = "/TERMINARENVIO" Then

                    Dim NombreDepEnv As String = ""

                    Dim dirTrabajoEnviar As String = ""
                    Dim dirSalida As String = ""
                    Dim FicheroErroresEnv As String = ""
                    Dim pathFicheroPDF_Certificado As String = ""
                    Dim AdjuntarHuella As Boolean

                    ' AdjuntarHuella decides whether TerminarEnvio embeds the fingerprint into the
                    ' certificate PDF.
                    InterpretaPArametros.ValidaParametrosTerminarEnvio(args, NombreDepEnv, dirTrabajoEnviar, dirSalida, FicheroErroresEnv, pathFicheroPDF_Certificado, AdjuntarHuella)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoEnviar

                    TerminarEnvio(dirTrabajoEnviar, NombreDepEnv, dirSalida, FicheroErroresEnv, pathFicheroPDF_Certificado, AdjuntarHuella)

                ElseIf args(0).ToUpper = "/PRESENTACIONTELEMATICA" Then
                    'Parámetros de entrada -ZIP -CERTIFICADO -PATH_SALIDA -PATH_ERRORES -CARPETA_DEPOSITO
                    Dim rutaZIP As String = ""
                    Dim pathFicheroPDF_Certificado As String = ""
                    Dim pathSalida As String = ""
                    Dim pathErrores As String = ""
                    Dim rutaCarpetaDeposito As String = ""
                    ' This verb does not call the PresentacionTelematica method below. Instead it
                    ' copies the parsed values onto frmPresentacion and runs it as the main
                    ' window, and esSubsanacion False marks a first filing.
                    InterpretaPArametros.ValidaParametrosPresentacionTelematica(args, rutaZIP, pathFicheroPDF_Certificado, pathSalida, pathErrores, rutaCarpetaDeposito)

                    Dim frmPresentacion As New frmPresentacion
                    frmPresentacion.rutaZIP = rutaZIP
                    frmPresentacion.pathFicheroPDF_Certificado = pathFicheroPDF_Certificado
                    frmPresentacion.pathSalida = pathSalida
                    frmPresentacion.pathErrores = pathErrores
                    frmPresentacion.rutaCarpetaDeposito = rutaCarpetaDeposito
                    frmPresentacion.esSubsanacion = False
                    ' No FinProceso follows here, so this branch does not pick its own exit code.
                    ' The process ends when the form does or when Main returns.
                    Application.Run(frmPresentacion)
                ElseIf args(0).ToUpper = "/GENERARPDF" Then

                    Dim Nombre As String = ""
                    Dim dirTrabajoGenerarPDF As String = ""
                    Dim rutaFicheroPDF As String = ""
                    Dim ParamsFicherosErrores_NA As String = ""
                    InterpretaPArametros.ValidaParametrosGenerarPDF(args, Nombre, dirTrabajoGenerarPDF, rutaFicheroPDF, ParamsFicherosErrores_NA)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajoGenerarPDF
                    GenerarPDF(dirTrabajoGenerarPDF, Nombre, rutaFicheroPDF, ParamsFicherosErrores_NA)

                ElseIf args(0).ToUpper = "/GENERARGRAFOTR" Then
                    Dim Nombre As String = ""
                    Dim dirTrabajo As String = ""
                    Dim ParamsFicherosErrores_NA As String = ""
                    InterpretaPArametros.ValidaParametrosGenerarGrafoTR(args, Nombre, dirTrabajo, ParamsFicherosErrores_NA)
                    PathTrabajo.pathDirTrabajoBatch = dirTrabajo
                    GenerarGrafoTR(dirTrabajo, Nombre, ParamsFicherosErrores_NA)

                ElseIf args(0).ToUpper = "/SUBSANACIONTELEMATICA" Then
                    'Parámetros de entrada -ZIP -CERTIFICADO -PATH_SALIDA -PATH_ERRORES -CARPETA_DEPOSITO -EJERENTRADA -NUMENTRADA
                    Dim rutaZIP As String = ""
                    Dim pathFicheroPDF_Certificado As String = ""
                    Dim pathSalida As String = ""
                    Dim pathErrores As String = ""
                    Dim rutaCarpetaDeposito As String = ""
                    Dim ejerEntradaSubsanacion As String = ""
                    Dim numEntradaSubsanacion As String = ""
                    Dim referenciaSubsanacion As String = ""

                    ' The same form as the filing verb, but with esSubsanacion True. It also
                    ' carries the entry year, entry number and reference of the earlier filing
                    ' being corrected.
                    InterpretaPArametros.ValidaParametrosSubsanacionTelematica(args, rutaZIP, pathFicheroPDF_Certificado, pathSalida, pathErrores, rutaCarpetaDeposito, ejerEntradaSubsanacion, numEntradaSubsanacion, referenciaSubsanacion)
                    Dim frmPresentacion As New frmPresentacion
                    frmPresentacion.rutaZIP = rutaZIP
                    frmPresentacion.pathFicheroPDF_Certificado = pathFicheroPDF_Certificado
                    frmPresentacion.pathSalida = pathSalida
                    frmPresentacion.pathErrores = pathErrores
                    frmPresentacion.rutaCarpetaDeposito = rutaCarpetaDeposito
                    frmPresentacion.esSubsanacion = True
                    frmPresentacion.ejerEntradaSubsanacion = ejerEntradaSubsanacion
                    frmPresentacion.numEntradaSubsanacion = numEntradaSubsanacion
                    frmPresentacion.referenciaSubsanacion = referenciaSubsanacion
                    Application.Run(frmPresentacion)
                Else
                    Console.WriteLine("Parámetros incorrectos.")
                    FinProceso(1)
                End If

            Else
                Console.WriteLine("Parámetros incorrectos.")
                FinProceso(1)
            End If
        Catch ex As Exception
            ' The full exception text, stack trace included, goes to standard output before the
            ' generic failure code 2.
            Console.WriteLine(ex.ToString)
            FinProceso(2)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a deposit for interactive editing. It checks the folder, the memory type and the year,
    ''' loads the deposit and shows frmPrincipal, then exits with 0 once that window closes. Each
    ''' rejection here is written to the console and the error file and ends with exit code 1.
    ''' </summary>
    Public Sub AbrirDeposito(ByVal dirTrabajo As String, ByVal nombre As String, ByVal ficheroErrores As String)

        ' The error file is reset before any RegistraError call, so entries written later belong
        ' to this run. The update check may already end the process with code 2.
        ReseteaErrores(ficheroErrores, dirTrabajo, nombre, "ABRIR")
        VerificarNuevaVersionD2(ficheroErrores)
        Dim depositoACargar As String = IO.Path.Combine(dirTrabajo, nombre)
        If Not IO.Directory.Exists(depositoACargar) Then
            Dim vError As String = "El directorio " & depositoACargar & " no existe."
            Console.WriteLine(vError)
            RegistraError(ficheroErrores, 116, vError)
            FinProceso(1)

        Else
            Dim deposito As Deposito = GestorDepositos.DameDeposito(depositoACargar)

            ' Normalized memories are refused for the two individual subtypes and for the two
            ' consolidated subtypes, with different messages and codes. Any other subtype skips
            ' both checks.
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Convencional OrElse
                     deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Extendido Then

                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria normal normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 117, vError)
                    FinProceso(1)
                End If
            End If
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
            deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado Then
                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria consolidada normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 118, vError)
                    FinProceso(1)
                End If
            End If

            ' The deposit year must equal Constantes.EjercicioAplicacion or the year after it.
            ' With EjercicioAplicacion N, years N and N+1 pass, while N-1 or N+2 exit with 1.
            If deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion AndAlso
                deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion + 1 Then

                Dim vError As String = "El ejercicio del depósito que se quiere abrir no es del " & Constantes.EjercicioAplicacion.ToString & "."
                Console.WriteLine(vError)
                RegistraError(ficheroErrores, 119, vError)
                FinProceso(1)
            End If

            ' CargarFormulValor and RellenaNuevasClavesSR prepare the loaded deposit before it
            ' becomes Globales.DepositoActual. The same pair precedes that assignment in every
            ' handler that loads through DameDeposito.
            deposito.CargarFormulValor(False, Nothing)
            deposito.RellenaNuevasClavesSR()
            ' The form object exists before DepositoActual is set but is shown only afterwards.
            ' Application.Run blocks until the window closes, and only then does FinProceso(0)
            ' run.
            Globales.FormularioPrincipal = New frmPrincipal
            Globales.DepositoActual = deposito
            Application.Run(Globales.FormularioPrincipal)

            FinProceso(0)


        End If

    End Sub

    ''' <summary>
    ''' Deletes a deposit folder. It exits with 1 when the folder is missing, 2 when deletion throws
    ''' and 0 otherwise.
    ''' </summary>
    Public Sub BorrarDeposito(ByVal dirTrabajo As String, ByVal nombre As String)

        Dim depositoABorrar As String = IO.Path.Combine(dirTrabajo, nombre)
        ' A missing folder ends the process with 1 before EliminaDeposito is ever called.
        If Not IO.Directory.Exists(depositoABorrar) Then
            FinProceso(1)
        End If

        Try
            GestorDepositos.EliminaDeposito(dirTrabajo, nombre)
        Catch ex As Exception
            ' The exception detail is discarded, so only code 2 tells the caller that deletion
            ' failed.
            FinProceso(2)
        End Try

        FinProceso(0)

    End Sub

    ''' <summary>
    ''' Files a deposit ZIP online without a form. It reads the keys stored in the ZIP and works out
    ''' where the response XML would be. If that response allows a retry it resends, otherwise it
    ''' makes a new filing. When a deposit folder is given, it records the outcome in ENVIO.XML and
    ''' exits with 0, or with 2 on failure.
    ''' </summary>
    Public Sub PresentacionTelematica(ByVal rutaZIP As String, ByVal pathFicheroPDF_Certificado As String, ByVal pathSalida As String, ByVal FicheroErrores As String, ByVal rutaCarpetaDeposito As String)

        ' /PRESENTACIONTELEMATICA /ZIP=[Ruta_donde_se_encuentra_el_fichero_ZIP_a_cargar]/CERTIFICADO=[Ruta_completa_y_nombre_del_fichero_PDF_a_utilizar_como_certificado]/PATH_SALIDA=[Ruta_fichero_de_errores] /PATH_ERRORES=[Nombre_fichero_de_errores] /CARPETA_DEPOSITO=[Carpeta_donde_esta_ubicado_el_deposito]
        ReseteaErroresPresentacionTelematica(FicheroErrores, rutaZIP, pathFicheroPDF_Certificado, rutaCarpetaDeposito, "PRESENTACIONTELEMATICA")
        VerificarNuevaVersionD2(FicheroErrores)
        Validaciones.ValidacionesPreviasPresentacionTelematica(rutaZIP, pathFicheroPDF_Certificado, pathSalida, FicheroErrores, rutaCarpetaDeposito)


        Dim dep As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = UtilesLectura.DameInfoClaves(rutaZIP, True)
        ' The "C" prefix is stripped before lookup, so the keys are queried as "8081001". The
        ' value is left-padded with zeros to five characters, so "7" becomes "00007", and longer
        ' values pass unchanged.
        Dim strRegistro As String = dep.Claves("C8081001".Replace("C", "")).PadLeft(5, "0"c)
        Dim esConsolidado As Boolean
        ' esConsolidado is set only for the two consolidated subtypes. For every other subtype it
        ' keeps its default False.
        Select Case Comunes.DataSets.SubtipoCuest.Parse(dep.TipoCuestionario)
            Case Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado, Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado
                esConsolidado = True
        End Select
        ' The response XML path is built from the registry value, the consolidation flag, CIF and
        ' year. EsReintentable inspects that path, and the infoRespuesta it receives is what the
        ' resend call gets.
        Dim nombreFicheroXMLDevolucion As String = IO.Path.Combine(pathSalida, Utiles.PresentacionTelematica.ObtenerNombreXMLRetorno(strRegistro, esConsolidado, dep.CIF, dep.EjercicioDepos))

        Dim infoRespuesta As InfoRespuesta = Nothing
        Dim Reintento As Boolean = Utiles.PresentacionTelematica.EsReintentable(nombreFicheroXMLDevolucion, infoRespuesta)

        Dim geneEnvio As New GeneracionEnvio.clsGeneracionEnvio
        Dim Mensaje As String = String.Empty
        Dim pathZip As String = String.Empty
        Dim Ejer As Integer = 0
        Dim Num_entrada As String = "0"
        Dim strReferencia As String = String.Empty

        ' A retry goes through PresentacionTelematicaReenvio and logs code 228 on failure. A first
        ' filing logs 227 instead, and both failures exit with 2.
        If Reintento Then
            If Not geneEnvio.PresentacionTelematicaReenvio(pathSalida, infoRespuesta, True, Mensaje, pathZip, strRegistro, dep.CIF, dep.EjercicioDepos, esConsolidado) Then
                RegistraError(FicheroErrores, 228, Mensaje)
                FinProceso(2)
            End If
        Else
            ' Si el proceso no ha utilizado el reintento
            ' Obtener los datos para pasarle al método PresentacionTelematica
            Dim NumSubsanacion As String = String.Empty
            Dim Num_entradasubs As Integer = 0
            ' A non-numeric or empty value leaves Num_entradasubs at 0, because TryParse writes 0
            ' when parsing fails.
            Integer.TryParse(dep.Claves("C1025".Replace("C", "")), Num_entradasubs)
            Dim NomPresentante As String = dep.Claves("C1020".Replace("C", ""))
            Dim NifPresentante As String = dep.Claves("C8081010".Replace("C", ""))
            Dim CampoAcreditacion As String = dep.Claves("C1023".Replace("C", ""))
            Dim CargoPresentante As String = dep.Claves("C1022".Replace("C", ""))
            Dim EmailPresentante As String = dep.Claves("C1024".Replace("C", ""))
            ' The reference is only built on the first-filing path. After a retry, strReferencia
            ' is still empty when ENVIO.XML is written.
            strReferencia = Utiles.PresentacionTelematica.ObtenerReferencia(strRegistro, esConsolidado, dep.CIF, dep.EjercicioDepos)

            ' The fourth argument is False here and True in SubsanacionTelematica. Ejer 0 and
            ' Num_entrada "0" go along with a first filing.
            If Not geneEnvio.PresentacionTelematica(rutaZIP, pathSalida, pathFicheroPDF_Certificado,
                                                    False, strReferencia, Num_entrada, Ejer, True, Mensaje, pathZip, NumSubsanacion,
                                                    Num_entradasubs, strRegistro, dep.CIF, dep.EjercicioDepos,
                                                    NomPresentante, NifPresentante, CampoAcreditacion, CargoPresentante,
                                                    EmailPresentante, esConsolidado) Then
                RegistraError(FicheroErrores, 227, Mensaje)
                FinProceso(2)
            End If
        End If
        ' guardar info en carpeta depósito
        If rutaCarpetaDeposito <> "" Then
            GuardardatosInfoEnvio(Mensaje, pathZip, Ejer, Num_entrada, strReferencia, True, pathFicheroPDF_Certificado, rutaZIP, rutaCarpetaDeposito)
        End If

        FinProceso(0)

    End Sub

    ''' <summary>
    ''' Fills a Deposito.InfEnvio with the outcome of an online filing, stamps it with the current
    ''' time and serializes it as ENVIO.XML in the deposit folder. The callers pass their own
    ''' pathZip as pathPDFAcuse, the certificate path as pathPDfHuella and the input ZIP as PathZip.
    ''' </summary>
    Private Sub GuardardatosInfoEnvio(mensajeRetornoAPIRenterix As String, pathPDFAcuse As String,
                                      ejer As Integer, numentrada As String,
                                      strReferencia As String, teleCompleta As Boolean,
                                      pathPDfHuella As String, PathZip As String, rutaCarpetaDeposito As String)
        Dim infoEnvioEnPathCarpetaDeposito As New Deposito.InfEnvio
        infoEnvioEnPathCarpetaDeposito.Enviado = True
        infoEnvioEnPathCarpetaDeposito.FechaEnvio = Date.Now
        ' The correction flag is derived from the year alone: ejer 0 gives False, and any positive
        ' entry year gives True.
        infoEnvioEnPathCarpetaDeposito.Subsanacion = ejer > 0
        infoEnvioEnPathCarpetaDeposito.EjerEntradaSubsanacion = ejer
        infoEnvioEnPathCarpetaDeposito.NumEntradaSubsanacion = numentrada
        infoEnvioEnPathCarpetaDeposito.PathPdfAcuse = pathPDFAcuse
        infoEnvioEnPathCarpetaDeposito.MensajeAPIRenterix = mensajeRetornoAPIRenterix
        infoEnvioEnPathCarpetaDeposito.Referencia = strReferencia
        infoEnvioEnPathCarpetaDeposito.Telematicacompleta = teleCompleta
        infoEnvioEnPathCarpetaDeposito.PathPdfHuella = pathPDfHuella
        infoEnvioEnPathCarpetaDeposito.PathZip = PathZip

        infoEnvioEnPathCarpetaDeposito.Serializar(IO.Path.Combine(rutaCarpetaDeposito, "ENVIO.XML"))
    End Sub

    ''' <summary>
    ''' Imports a ZIP as a new deposit under dirTrabajo, recalculates and saves its keys, and
    ''' reports keys that could not be imported. It exits with 0 on a clean load, 1 when keys were
    ''' left out and 2 on failure.
    ''' </summary>
    Public Sub CargarDeposito(ByVal dirTrabajo As String, _
                              ByVal nombreDep As String, _
                              ByVal descripcion As String, _
                              ByVal ficheroZIP As String, _
                              ByVal ficheroErrores As String)
        Try
            ' The working directory is stored here as well as in Main, so the shared value is set
            ' even when this method is called directly.
            PathTrabajo.pathDirTrabajoBatch = dirTrabajo
            ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "CARGAR")
            VerificarNuevaVersionD2(ficheroErrores)
            Validaciones.ValidacionesPreviasCarga(dirTrabajo, nombreDep, ficheroErrores)

            Dim Importacion As New clsImportacion

            ' On failure the importer's own code and message go to the error file and the process
            ' exits with 2. DepositoCreado is only used after a successful import.
            If Not Importacion.ImportarZIP(ficheroZIP, nombreDep, _
                                           descripcion, False, dirTrabajo, True) Then

                RegistraError(ficheroErrores, Importacion.CodError,
                              Importacion.MsgError)
                FinProceso(2)

            End If

            Globales.FormularioPrincipal = New frmPrincipal
            Globales.DepositoActual = Importacion.DepositoCreado
            ' After import, the memory keys and then the document-dependent keys are recalculated
            ' against Globales.DepositoActual. GuardarSoloClaves then persists the keys.
            Globales.DepositoActual.CalculaClavesMemoria()
            Globales.DepositoActual.CalculaClavesDependientesDocumentos()
            Globales.DepositoActual.GuardarSoloClaves()

            Dim hayError As Boolean = False
            ' Each key the import could not bring in is logged under code 213 as "CODIGO -
            ' DESCRIPCION". Any such key turns the exit code into 1, although the deposit stays
            ' created.
            If Importacion.ClavesNoImportadas.CLAVES_NO_IMPORTADAS.Count > 0 Then

                For Each cni As DSTClavesNoImportadas.CLAVES_NO_IMPORTADASRow In Importacion.ClavesNoImportadas.CLAVES_NO_IMPORTADAS

                    RegistraError(ficheroErrores, 213, cni.CODIGO & " - " & cni.DESCRIPCION)

                Next

                hayError = True

            End If
            If hayError Then
                FinProceso(1)
            Else
                FinProceso(0)
            End If

        Catch ex As Exception
            ' Exceptions from any step, the prior checks included, are logged under code 200 with
            ' the full exception text and end with 2.
            RegistraError(ficheroErrores, 200, ex.ToString)
            FinProceso(2)
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when DatosAplicacion.VerificarActualizaciones is set. A newer version logs code
    ''' 110 and any exception during the check logs 111, and both exit with 2, so an outdated copy
    ''' or a failed check stops every verb that calls this.
    ''' </summary>
    Private Sub VerificarNuevaVersionD2(ByVal ficheroErrores As String)
        'Mira si hay una nueva versión del D2

        Globales.CargarDatosAplicacion()
        If Globales.DatosAplicacion.VerificarActualizaciones Then
            Try
                If ExisteNuevaVersion() Then
                    RegistraError(ficheroErrores, 110, "Existe una nueva versión del D2 en la página Web del Gremio Ejemplo. https://descargas.example/d2versiones/" & Constantes.NombreSetup.Replace("XXXX", Constantes.EjercicioAplicacion.ToString))
                    FinProceso(2)
                End If
            Catch ex As Exception
                RegistraError(ficheroErrores, 111, "No ha sido posible verificar si existe una nueva versión del D2 en la página Web del Gremio Ejemplo.")
                FinProceso(2)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Tells whether a newer version exists. Within the configured number of days it trusts the
    ''' cached web version; otherwise it asks the server, first directly and then through the
    ''' configured proxy. After a successful online check it saves the date and the version it
    ''' found.
    ''' </summary>
    Private Function ExisteNuevaVersion() As Boolean

        ' A missing last-check date is replaced by an old fixed date, and the cached web version
        ' by the running version. The day count is then large, so the first run always goes
        ' online.
        If Globales.DatosAplicacion.IsFechaUltimaComprobacionBatchNull Then
            Globales.DatosAplicacion.FechaUltimaComprobacionBatch = #1/1/2000#
            Globales.DatosAplicacion.UltimaVersionWeb = My.Application.Info.Version.ToString
        End If

        Dim hayNuevaVersion As Boolean
        ' Within DiasActualizacion days of the last check the cached UltimaVersionWeb is used. For
        ' example, with DiasActualizacion 7 and a check three days ago no request is made, while
        ' eight days ago triggers one.
        If Now.Subtract(Globales.DatosAplicacion.FechaUltimaComprobacionBatch).Days <= Globales.DatosAplicacion.DiasActualizacion Then
            'Verifica la última versión conocida
            If Not ControlVersiones.EsUltimaVersion(My.Application.Info.Version.ToString, _
                                                    Globales.DatosAplicacion.UltimaVersionWeb) Then
                hayNuevaVersion = True
            Else
                hayNuevaVersion = False
            End If
        Else

            'Directamente
            Try
                Dim ultimaVersion As clsVersion = ControlVersiones.DameUltimaVersionD2()
                If Not ControlVersiones.EsUltimaVersion(My.Application.Info.Version.ToString, _
                                                        ultimaVersion.Version) Then
                    hayNuevaVersion = True
                Else
                    hayNuevaVersion = False
                End If

                Globales.DatosAplicacion.UltimaVersionWeb = ultimaVersion.Version
            Catch ex As Exception
                'probablemente sea un problema del proxy
                Dim puerto As Integer = 80
                ' If the direct request throws, the check is retried through the proxy. An empty
                ' port means 80, and "8080" gives 8080. A failure in this retry propagates to
                ' VerificarNuevaVersionD2, which reports code 111.
                If Globales.DatosAplicacion.PuertoProxy <> "" Then
                    puerto = CInt(Globales.DatosAplicacion.PuertoProxy)
                End If
                Dim ultimaVersion As clsVersion = ControlVersiones.DameUltimaVersionD2(Globales.DatosAplicacion.DireccionProxy, puerto, "", "")
                If Not ControlVersiones.EsUltimaVersion(My.Application.Info.Version.ToString, _
                                                        ultimaVersion.Version) Then
                    hayNuevaVersion = True
                Else
                    hayNuevaVersion = False
                End If
                Globales.DatosAplicacion.UltimaVersionWeb = ultimaVersion.Version
            End Try

            ' The date and the fetched version are saved only after an online request succeeded.
            ' The cached branch leaves the stored data untouched.
            Globales.DatosAplicacion.FechaUltimaComprobacionBatch = Now
            Globales.GuardarDatosAplicacion()
        End If

        Return hayNuevaVersion

    End Function

    ''' <summary>
    ''' Runs the full validation of a deposit and writes every error and warning to the error file.
    ''' It exits with 2 on any error, 1 on warnings only and 0 otherwise. Rejections of memory type
    ''' or year are printed to the console and exit with 2, with no error file entry.
    ''' </summary>
    Public Sub ValidarDeposito(ByVal dirTrabajo As String, _
                              ByVal nombreDep As String, _
                              ByVal ficheroErrores As String)

        Dim Deposito As Deposito

        'Inicializa las cabeceras de errores
        ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "VALIDAR")
        VerificarNuevaVersionD2(ficheroErrores)

        ' The prior checks run before the deposit is loaded from dirTrabajo and nombreDep.
        Validaciones.ValidacionesPreviasValidacion(dirTrabajo, nombreDep, ficheroErrores)

        Deposito = GestorDepositos.DameDeposito(IO.Path.Combine(dirTrabajo, nombreDep))

        If Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Convencional OrElse
                     Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Extendido Then
            If Deposito.MemoriaNormalizada Then
                Console.WriteLine("Este aplicativo no permite el tratamiento de la memoria normal normalizada.")
                FinProceso(2)
            End If
        End If
        If Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
           Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado Then
            If Deposito.MemoriaNormalizada Then
                Console.WriteLine("Este aplicativo no permite el tratamiento de la memoria consolidada normalizada.")
                FinProceso(2)
            End If
        End If

        If Deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion AndAlso _
            Deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion + 1 Then

            Console.WriteLine("El ejercicio del depósito que se quiere abrir no es del " & Constantes.EjercicioAplicacion.ToString & ".")
            FinProceso(2)

        End If

        Deposito.CargarFormulValor(False, Nothing)
        Deposito.RellenaNuevasClavesSR()
        Globales.FormularioPrincipal = New frmPrincipal
        Globales.DepositoActual = Deposito

        ' The validator is created without a deposit argument. It runs only after the deposit has
        ' been published in Globales.DepositoActual.
        Dim Validacion As New clsValidacionDep
        Validacion.ValidarDeposito(True)

        ' Errors are written before warnings. Warnings use the same RegistraError call, so the
        ' file does not mark them apart beyond their codes.
        If Validacion.ListaErrores.Count > 0 Then

            For Each vError As clsValidacionDep.clsError In Validacion.ListaErrores

                RegistraError(ficheroErrores, vError.Codigo, vError.Descripcion)

            Next

        End If

        If Validacion.ListaWarnings.Count > 0 Then

            For Each vWarning As clsValidacionDep.clsWarning In Validacion.ListaWarnings

                RegistraError(ficheroErrores, vWarning.Codigo, vWarning.Descripcion)

            Next

        End If

        ' The exit code is decided only after both lists are written: any error gives 2, and only
        ' warnings give 1.
        If Validacion.ListaErrores.Count > 0 Then
            FinProceso(2)

        ElseIf Validacion.ListaWarnings.Count > 0 Then
            FinProceso(1)

        End If

        FinProceso(0)

    End Sub

    ''' <summary>
    ''' Builds the send package for "ENVIAR", or the pregeneration files for "PREGENERAR", from a
    ''' deposit folder. It checks and autofills the deposit, saves it and validates again. It then
    ''' decides whether the CAC counts as signed and generates the output. VisorEnvio collects every
    ''' condition that makes the run end with 1 instead of 0.
    ''' </summary>
    Public Sub GenerarEnvio(ByVal dirTrabajo As String, _
                              ByVal nombreDep As String, _
                              ByVal dirSalida As String, _
                              ByVal ForzarEnvio As Boolean, _
                              ByVal ficheroErrores As String, _
                              ByVal ficheroPDF_Certificado As String, _
                              ByVal tipoGeneracion As String)

        Dim Deposito As Deposito

        ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, tipoGeneracion)
        VerificarNuevaVersionD2(ficheroErrores)

        ' The send checks also get the certificate path, while the pregeneration checks do not.
        If tipoGeneracion = "ENVIAR" Then
            Validaciones.ValidacionesPreviasEnvio(dirTrabajo, nombreDep, ficheroErrores, dirSalida, ficheroPDF_Certificado)
        Else
            Validaciones.ValidacionesPreviasPreGenerarEnvio(dirTrabajo, nombreDep, ficheroErrores, dirSalida)
        End If

        Deposito = GestorDepositos.DameDeposito(IO.Path.Combine(dirTrabajo, nombreDep))

        If Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Convencional OrElse
                     Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Extendido Then
            If Deposito.MemoriaNormalizada Then
                Console.WriteLine("Este aplicativo no permite el tratamiento de la memoria normal normalizada.")
                FinProceso(2)
            End If
        End If
        If Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
           Deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado Then
            If Deposito.MemoriaNormalizada Then
                Console.WriteLine("Este aplicativo no permite el tratamiento de la memoria consolidada normalizada.")
                FinProceso(2)
            End If
        End If

        If Deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion AndAlso _
            Deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion + 1 Then

            Console.WriteLine("El ejercicio del depósito que se quiere abrir no es del " & Constantes.EjercicioAplicacion.ToString & ".")
            FinProceso(2)

        End If


        Deposito.CargarFormulValor(False, Nothing)
        Deposito.RellenaNuevasClavesSR()
        Globales.FormularioPrincipal = New frmPrincipal
        Globales.DepositoActual = Deposito

        'Debe generar el envío firmado sin validar todo documentación
        Dim VisorEnvio As Boolean = False
        Dim PDF_Firmado_Por_Nosotros As Boolean = False

        ' The tests run before ValidarEnvio. If ValidarEnvio fails, its code and message are
        ' logged and the run stops with 2 unless ForzarEnvio is set. In that case
        ' PDF_Firmado_Por_Nosotros stays False.
        Globales.DepositoActual.EjecutarTest(True)

        Dim geneEnvio As New GeneracionEnvio.clsGeneracionEnvio
        If Not geneEnvio.ValidarEnvio() Then

            PDF_Firmado_Por_Nosotros = False
            RegistraError(ficheroErrores, geneEnvio.CodError, geneEnvio.MsgError)

            If Not ForzarEnvio Then
                FinProceso(2)
            End If
        Else

            PDF_Firmado_Por_Nosotros = True

        End If

        ' Called with False it only checks whether the free-text pages are filled; called with
        ' True it fills them. The autofill is recorded as code 113.
        If Not geneEnvio.MemoriaTextoLibreLlena(False) Then
            geneEnvio.MemoriaTextoLibreLlena(True)
            RegistraError(ficheroErrores, 113, "Se han detectado páginas de descripciones de texto libre vacías para la memoria normalizada, y se han rellenado automáticamente con el valor NO HAY ANOTACIONES.")
            VisorEnvio = True
        End If

        ' A nonzero result means the address is missing or invalid. The company and presenter
        ' addresses each add a warning, but neither stops generation.
        If geneEnvio.CorreoElectronicoLlenoYValido(Globales.DepositoActual.Clave("C1037")) <> 0 Then
            RegistraError(ficheroErrores, 112, "El correo electrónico de la empresa no se ha rellenado o es incorrecto.")
            VisorEnvio = True
        End If

        If geneEnvio.CorreoElectronicoLlenoYValido(Globales.DepositoActual.Clave("C8081209")) <> 0 Then
            RegistraError(ficheroErrores, 105, "El correo electrónico del presentante no se ha rellenado o es incorrecto.")
            VisorEnvio = True
        End If

        If Not geneEnvio.CodigoPostal_y_CodigoRegistro_Iguales() Then
            RegistraError(ficheroErrores, 108, "El código postal de la empresa y el código de Registro no corresponden a la misma provincia.")
            VisorEnvio = True
        End If

        ' The deposit is saved after the autofill changes. Leftover generated files are then
        ' removed and validation runs again, so its result reflects what was saved.
        Globales.DepositoActual.Guardar()

        'Volvemos a validar ya que hay cambiado el CAE, y eliminaremos antes los html de validaciones que pueden estar rellenos
        Globales.DepositoActual.EliminarFicherosTipadosSobrantes()

        'Volvemos a pedir crear una validación ya que con los cambios dará un resultado diferente
        Dim Validacion As New clsValidacionDep
        Validacion.ValidarDeposito(True)

        If Validacion.ListaErrores.Count > 0 Then

            For Each vError As clsValidacionDep.clsError In Validacion.ListaErrores

                RegistraError(ficheroErrores, vError.Codigo, vError.Descripcion)

            Next

        End If

        ' Warnings set VisorEnvio, while errors are only logged here and then stop the run with 2
        ' unless the send is forced.
        If Validacion.ListaWarnings.Count > 0 Then

            For Each vWarning As clsValidacionDep.clsWarning In Validacion.ListaWarnings

                RegistraError(ficheroErrores, vWarning.Codigo, vWarning.Descripcion)

            Next

            VisorEnvio = True

        End If

        If Not ForzarEnvio Then
            If Validacion.ListaErrores.Count > 0 Then
                FinProceso(2)
            End If
        End If

        Dim mostrarCACHuella As Boolean = False
        Dim PDF_CAC_Firmado As Boolean
        ' The CAC counts as signed only when revalidation found no errors and ValidarEnvio passed.
        ' For example, a forced send whose ValidarEnvio failed gives False even with no
        ' revalidation errors.
        If Validacion.ListaErrores.Count > 0 OrElse Not PDF_Firmado_Por_Nosotros Then
            PDF_CAC_Firmado = False
        Else
            PDF_CAC_Firmado = True
        End If


        ' For "ENVIAR" with a signable CAC and a certificate path, a PDF that is neither digitally
        ' signed nor already carries a fingerprint gets the CAC and fingerprint. This is reported
        ' as code 114.
        If tipoGeneracion = "ENVIAR" Then
            If PDF_CAC_Firmado AndAlso _
                       Not String.IsNullOrEmpty(ficheroPDF_Certificado) Then
                If Not PDFCodigoBarras.PdfFirmado(ficheroPDF_Certificado) Then
                    If Not PDFCodigoBarras.HuellaEnPDF(ficheroPDF_Certificado) Then
                        mostrarCACHuella = True
                        RegistraError(ficheroErrores, 114, "Se ha generado PDF incluyendo el CAC y la huella digital.")
                        VisorEnvio = True
                    End If
                End If
            End If
        End If
        ' The Boolean tipoGeneracion = "ENVIAR" tells the generator which of the two modes it is
        ' producing.
        geneEnvio.GenerarEnvio(dirSalida, False, Nothing, PDF_CAC_Firmado, ficheroPDF_Certificado, tipoGeneracion = "ENVIAR", mostrarCACHuella)

        If geneEnvio.ListaWarnings.Count > 0 Then

            For Each vWarning As GeneracionEnvio.clsGeneracionEnvio.clsWarning In _
                    geneEnvio.ListaWarnings

                RegistraError(ficheroErrores, vWarning.Codigo, vWarning.Descripcion)

            Next
            VisorEnvio = True
        End If

        ' Pregeneration copies DEPOSITO.XML into dirSalida as DEPOSITO.XML.previo, overwriting any
        ' earlier copy. A failed copy logs 209 and exits with 2.
        If tipoGeneracion = "PREGENERAR" Then
            Try
                System.IO.File.Copy(IO.Path.Combine(IO.Path.Combine(dirTrabajo, nombreDep), "DEPOSITO.XML"),
                                    IO.Path.Combine(dirSalida, "DEPOSITO.XML.previo"), True)
            Catch ex As Exception
                RegistraError(ficheroErrores, 209, "No se puede escribir en el directorio de destino.")
                FinProceso(2)
            End Try
        End If


        ' Any warning raised along the way gives exit code 1; otherwise the run ends with 0.
        If VisorEnvio Then
            FinProceso(1)
        Else
            FinProceso(0)
        End If

    End Sub

    ''' <summary>
    ''' Completes a send from the pregenerated files. It first checks that the stored fingerprint
    ''' still matches the deposit, and can attach the fingerprint to the certificate PDF. It then
    ''' has the generator finish the package and writes Presentado.txt with the fingerprint date and
    ''' value.
    ''' </summary>
    Public Sub TerminarEnvio(ByVal dirTrabajo As String, _
                              ByVal nombreDep As String, _
                              ByVal dirSalida As String, _
                              ByVal ficheroErrores As String, _
                              ByVal ficheroPDF_Certificado As String, _
                              ByVal adjuntarHuella As Boolean)

        ReseteaErrores(ficheroErrores, dirTrabajo, nombreDep, "TERMINARENVIO")
        VerificarNuevaVersionD2(ficheroErrores)

        Dim VisorEnvio As Boolean = False

        'Lo primero verificamos todas las validaciones
        Validaciones.ValidacionesPreviasEnvio(dirTrabajo, nombreDep, ficheroErrores, dirSalida, ficheroPDF_Certificado)

        Dim dep As Deposito = GestorDepositos.DameDeposito(IO.Path.Combine(dirTrabajo, nombreDep))

        dep.CargarFormulValor(False, Nothing)
        dep.RellenaNuevasClavesSR()
        Globales.FormularioPrincipal = New frmPrincipal
        Globales.DepositoActual = dep

        '--------------------------------------------------
        'Comprueba si el CAC generado es el válido.
        Dim strHuella As String = ""
        Dim strFechaHuella As String = ""
        ' The fingerprint and its date are read first so they can appear in the mismatch message
        ' and in Presentado.txt. A failed ComprobacionesPresentacion logs 233 and exits with 2.
        Globales.FormularioPrincipal.OntenerDatosHuella(strHuella, strFechaHuella)
        If Not Globales.FormularioPrincipal.ComprobacionesPresentacion() Then
            Dim vMsgError As String = "El depósito digital generado el (" + strFechaHuella + ") " +
            "con huella " + strHuella + vbNewLine
            vMsgError += "no coincide con el depósito digital actual. "
            vMsgError += "Para poder realizar el envío, debe volver a generar la huella digital" + vbNewLine + vbNewLine
            RegistraError(ficheroErrores, 233, vMsgError)
            FinProceso(2)
        End If
        '--------------------------------------------------

        Dim geneEnvio As New GeneracionEnvio.clsGeneracionEnvio
        Dim Compatible As String = ""

        ' A fingerprint cannot go into a digitally signed PDF, which logs 224 and exits with 2. A
        ' PDF that already carries a fingerprint only logs 115 as a warning, and the run
        ' continues.
        If adjuntarHuella Then
            If PDFCodigoBarras.PdfFirmado(ficheroPDF_Certificado) Then
                RegistraError(ficheroErrores, 224, "No se puede incluir la huella digital en un fichero PDF firmado digitalmente.")
                FinProceso(2)
            Else
                If PDFCodigoBarras.HuellaEnPDF(ficheroPDF_Certificado) Then
                    RegistraError(ficheroErrores, 115, "Se ha incluido la huella en el CAC pero se ha detectado que ya contenía una huella.")
                    VisorEnvio = True
                End If
            End If
        End If

        ' Result 1 means the pregeneration files are missing (217) and 2 means the output folder
        ' cannot be written (209). Any other value lets the run continue.
        Select Case geneEnvio.GenerarEnvio(dirSalida, ficheroPDF_Certificado, adjuntarHuella, True, Compatible)
            Case 1
                RegistraError(ficheroErrores, 217, "No existen los ficheros de pregeneración.")
                FinProceso(2)
            Case 2
                RegistraError(ficheroErrores, 209, "No se puede escribir en el directorio de destino.")
                FinProceso(2)
        End Select

        'Inicializa el fichero de presentado
        Dim sw As System.IO.StreamWriter = IO.File.CreateText(Globales.DepositoActual.PathTrabajo & "Presentacion\Presentado.txt")
        sw.Write(strFechaHuella & vbNewLine & strHuella)
        sw.Close()

        If VisorEnvio Then
            FinProceso(1)
        Else
            FinProceso(0)
        End If

    End Sub

    ''' <summary>
    ''' Renders the memory questionnaire of a deposit to images and builds a PDF from them, one A4
    ''' page per image, written to rutaFicheroPDF. Rejections in this method exit with 1 and are
    ''' written to the console and the error file.
    ''' </summary>
    Public Sub GenerarPDF(ByVal dirTrabajo As String, ByVal nombre As String, ByVal rutaFicheroPDF As String, ByVal ficheroErrores As String)

        ReseteaErrores(ficheroErrores, dirTrabajo, nombre, "GENERARPDF")
        VerificarNuevaVersionD2(ficheroErrores)

        Dim depositoACargar As String = IO.Path.Combine(dirTrabajo, nombre)
        If Not IO.Directory.Exists(depositoACargar) Then
            Dim vError As String = "El directorio " & depositoACargar & " no existe."
            Console.WriteLine(vError)
            RegistraError(ficheroErrores, 116, vError)
            FinProceso(1)
        Else
            Dim deposito As Deposito = GestorDepositos.DameDeposito(depositoACargar)
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Convencional OrElse
                     deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Extendido Then

                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria normal normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 117, vError)
                    FinProceso(1)
                End If
            End If
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
            deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado Then
                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria consolidada normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 118, vError)
                    FinProceso(1)
                End If
            End If

            If deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion AndAlso
                deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion + 1 Then

                ' The year rule is the same as when opening, but with its own message and code
                ' 120.
                Dim vError As String = "El ejercicio del depósito que se quiere imprimir no es del " & Constantes.EjercicioAplicacion.ToString & "."
                Console.WriteLine(vError)
                RegistraError(ficheroErrores, 120, vError)
                FinProceso(1)
            End If

            deposito.CargarFormulValor(False, Nothing)
            deposito.RellenaNuevasClavesSR()
            Globales.FormularioPrincipal = New frmPrincipal
            Globales.DepositoActual = deposito

            ' The form data of the deposit's ControlDepuracion is opened by the printing object.
            ' The exported images are collected in a list, and the object is closed before the PDF
            ' is built.
            Dim formulMem As Galvelor.AlviLia.MiroRen.Formul = Globales.DepositoActual.ControlDepuracion.Formul

            Dim nt As New Galvelor.AlviLia.NetTramitPrint.NetTramitPrint
            nt.Open(formulMem)
            nt.EspacioSeparacionTexto = Galvelor.AlviLia.NetTramitPrint.NetTramitPrint.eEspacioSeparacionTexto.Aumentado
            ' The arguments are passed as they stand; the returned list sets the number and order
            ' of the pages.
            Dim vImgMemorias As List(Of Galvelor.alviLia.Visor.Negocio.stImagenMemoria) = nt.ExportarCuestionarioMemTiffAmpliado(False, 300, -1, False, True)
            nt.Close()

            Dim pdf As New Galvelor.SytaRio.SytaRioCrea
            pdf.InicialitzarPDF(Galvelor.SytaRio.SytaRioCrea.eTipoPDF.PDF, "", "", "", "", "", Nothing)

            For Each elem As Galvelor.alviLia.Visor.Negocio.stImagenMemoria In vImgMemorias
                ' Each image's bytes are wrapped in a MemoryStream that is disposed right after
                ' the page is inserted, so the list order becomes the page order.
                Using ms As New System.IO.MemoryStream(elem.contenido)
                    pdf.InsertarImatge(ms, Galvelor.SytaRio.Estructuras.TipoTamanoPagina.eTamanoPagina.A4, "", "")
                End Using
            Next

            pdf.FinalitzarPDF()
            ' The PDF is built in memory and written in one step, and WriteAllBytes replaces any
            ' existing file at that path.
            IO.File.WriteAllBytes(rutaFicheroPDF, pdf.PdfOnMemory.ToArray)

            FinProceso(0)

        End If

    End Sub

    ''' <summary>
    ''' Produces the TR graph PDF for a deposit, saved as GrafoTR.pdf in the deposit's working
    ''' folder. The deposit must pass the year check, support TR information and meet all mandatory
    ''' validations.
    ''' </summary>
    Public Sub GenerarGrafoTR(ByVal dirTrabajo As String, ByVal nombre As String, ByVal ficheroErrores As String)

        ReseteaErrores(ficheroErrores, dirTrabajo, nombre, "GENERARGRAFOTR")
        VerificarNuevaVersionD2(ficheroErrores)

        Dim depositoACargar As String = IO.Path.Combine(dirTrabajo, nombre)
        If Not IO.Directory.Exists(depositoACargar) Then
            Dim vError As String = "El directorio " & depositoACargar & " no existe."
            Console.WriteLine(vError)
            RegistraError(ficheroErrores, 116, vError)
            FinProceso(1)
        Else
            Dim deposito As Deposito = GestorDepositos.DameDeposito(depositoACargar)
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Convencional OrElse
                     deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Extendido Then

                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria normal normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 117, vError)
                    FinProceso(1)
                End If
            End If
            If deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado OrElse
                deposito.SubTipo = Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado Then

                If deposito.MemoriaNormalizada Then
                    Dim vError As String = "Este aplicativo no permite el tratamiento de la memoria consolidada normalizada."
                    Console.WriteLine(vError)
                    RegistraError(ficheroErrores, 118, vError)
                    FinProceso(1)
                End If
            End If

            If deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion AndAlso
                deposito.EjercicioDeposito <> Constantes.EjercicioAplicacion + 1 Then

                Dim vError As String = "El ejercicio del depósito no es del " & Constantes.EjercicioAplicacion.ToString & "."
                Console.WriteLine(vError)
                RegistraError(ficheroErrores, 120, vError)
                FinProceso(1)
            ElseIf Not deposito.TieneTR Then
                Dim vError As String = "El depósito no admite información de Titulares Reales"
                Console.WriteLine(vError)
                RegistraError(ficheroErrores, 121, vError)
                FinProceso(1)
            End If

            deposito.CargarFormulValor(False, Nothing)
            deposito.RellenaNuevasClavesSR()
            Globales.FormularioPrincipal = New frmPrincipal
            Globales.DepositoActual = deposito

            'Ejecuta los Test del cuestionario para controlar los obligatorios
            Globales.DepositoActual.EjecutarTest(True)
            ' EjecutarTest must run before CumpleObligatorias is read. Unmet mandatory checks log
            ' 206 and exit with 2.
            If Not Globales.DepositoActual.CumpleObligatorias Then
                RegistraError(ficheroErrores, 206, "Antes de poder ver el Grafo TR se deben cumplir todas las validaciones obligatorias")
                FinProceso(2)
            End If

            Dim strMsgFichero As String = ""
            ' The XML path is concatenated and needs PathTrabajo to end with a separator, while
            ' the PDF path uses Path.Combine.
            Dim PathArchivoXML As String = Globales.DepositoActual.PathTrabajo & "DEPOSITO.XML"
            Dim PathArchivoPDF As String = IO.Path.Combine(Globales.DepositoActual.PathTrabajo, "GrafoTR.pdf")

            ' GenerarGrafoTR is called on frmPrincipal itself, not on the instance in Globales.
            ' Its message goes to the error file under 229.
            If Not frmPrincipal.GenerarGrafoTR(PathArchivoXML, PathArchivoPDF, strMsgFichero) Then
                RegistraError(ficheroErrores, 229, strMsgFichero)
                FinProceso(2)
            End If

            FinProceso(0)

        End If

    End Sub

    ''' <summary>
    ''' Files a correction of an earlier online filing. It reads the keys from the ZIP as
    ''' PresentacionTelematica does, but makes no retry check. It always submits with the correction
    ''' flag and the given entry year and number, records the outcome in ENVIO.XML when a folder is
    ''' given, and exits with 0, or with 2 on failure.
    ''' </summary>
    Public Sub SubsanacionTelematica(ByVal rutaZIP As String, ByVal pathFicheroPDF_Certificado As String,
                                     ByVal pathSalida As String, ByVal FicheroErrores As String,
                                     ByVal rutaCarpetaDeposito As String, ByVal ejerEntrada As String,
                                     ByVal numEntrada As String, ByVal referencia As String)
        ReseteaErroresSubsanacionTelematica(FicheroErrores, rutaZIP, pathFicheroPDF_Certificado,
                                            rutaCarpetaDeposito, "SUBSANACIONTELEMATICA",
                                            ejerEntrada, numEntrada, referencia)
        VerificarNuevaVersionD2(FicheroErrores)
        Validaciones.ValidacionesPreviasSubsanacionTelematica(rutaZIP, pathFicheroPDF_Certificado,
                                                              pathSalida, FicheroErrores, rutaCarpetaDeposito,
                                                              ejerEntrada, numEntrada)
        Dim dep As Comunes.DataSets.ClavesD2Persistencia.InfoClavesD2 = UtilesLectura.DameInfoClaves(rutaZIP, True)
        Dim strRegistro As String = dep.Claves("C8081001".Replace("C", "")).PadLeft(5, "0"c)
        Dim esConsolidado As Boolean
        Select Case Comunes.DataSets.SubtipoCuest.Parse(dep.TipoCuestionario)
            Case Comunes.DataSets.SubtipoCuest.Subtipos.Consolidado, Comunes.DataSets.SubtipoCuest.Subtipos.ConvConsolidado
                esConsolidado = True
        End Select
        ' LLAMADA A PROCESO DE GENERACION TELEMATICA
        Dim geneEnvio As New GeneracionEnvio.clsGeneracionEnvio
        Dim Mensaje As String = String.Empty
        Dim pathZip As String = String.Empty
        Dim NumSubsanacion As String = String.Empty
        Dim Num_entradasubs As Integer = 0
        ' As in the first filing, a non-numeric value leaves Num_entradasubs at 0.
        Integer.TryParse(dep.Claves("C1025".Replace("C", "")), Num_entradasubs)
        Dim NomPresentante As String = dep.Claves("C1020".Replace("C", ""))
        Dim NifPresentante As String = dep.Claves("C8081010".Replace("C", ""))
        Dim CampoAcreditacion As String = dep.Claves("C1023".Replace("C", ""))
        Dim CargoPresentante As String = dep.Claves("C1022".Replace("C", ""))
        Dim EmailPresentante As String = dep.Claves("C1024".Replace("C", ""))
        ' An empty reference is replaced by the generated one plus "_SUBSANACION". A given
        ' reference is used as is.
        If referencia = "" Then
            referencia = Utiles.PresentacionTelematica.ObtenerReferencia(strRegistro, esConsolidado, dep.CIF, dep.EjercicioDepos) + "_SUBSANACION"
        End If
        ' CInt(ejerEntrada) needs a numeric year; a value such as "" or "abc" throws before any
        ' submission is made.
        If Not geneEnvio.PresentacionTelematica(rutaZIP, pathSalida, pathFicheroPDF_Certificado,
                                                  True, referencia,
                                                  numEntrada, CInt(ejerEntrada), True, Mensaje, pathZip,
                                                  NumSubsanacion, Num_entradasubs, strRegistro,
                                                  dep.CIF, dep.EjercicioDepos, NomPresentante, NifPresentante,
                                                  CampoAcreditacion,
                                                  CargoPresentante, EmailPresentante, esConsolidado) Then
            RegistraError(FicheroErrores, 227, Mensaje)
            FinProceso(2)
        End If
        ' guardar info en carpeta depósito
        If rutaCarpetaDeposito <> "" Then
            ' With a positive entry year, the stored record has Subsanacion set to True.
            GuardardatosInfoEnvio(Mensaje, pathZip, CInt(ejerEntrada), numEntrada, referencia, True, pathFicheroPDF_Certificado, rutaZIP, rutaCarpetaDeposito)
        End If
        FinProceso(0)
    End Sub

    ''' <summary>
    ''' Writes the exit code as the last line of standard output and then ends the process with the
    ''' same code. No line after a call to this method ever runs.
    ''' </summary>
    Public Sub FinProceso(ByVal exitCode As Integer)
        Console.WriteLine(exitCode)
        Environment.Exit(exitCode)
    End Sub

End Module
