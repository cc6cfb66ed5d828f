' Signs and sends an XML document to a remote service, or resends an already built zip, through
' two public entry points: FirmarEnviar and Reenvio. Development variants of both set
' configuration overrides first. Each entry point validates its input, then runs the heavy step
' (signing and zipping, or unzipping and reloading data) inside a progress object whose DoWork
' handler picks its branch from _operacionprogreso. It then sends the zip in a retry loop driven
' by a progress form and writes the acknowledgement files. State flows through the shared Tramite
' object and instance flags; each stage records its own outcome with Tramite.AsignaRespuesta
' before returning False. On every exit, the entry points' Finally blocks copy
' Tramite.CodigoRespuesta out and build a response XML from the flags.
Imports System.ComponentModel
Imports RalvaRia.MGeneral
Imports RalvaRia.Util

''' <summary>
''' The per-call flags below are instance fields that each entry point resets at its start, so calls
''' on one instance must not overlap; all request data lives in the shared Tramite and Configuracion
''' objects.
''' </summary>
Public Class FirmaEnvio

    ''' <summary>
    ''' Result codes returned to the caller and written as a number in the response XML. 0 is
    ''' success, 1 to 17 are failures grouped by stage (input, service request, certificates,
    ''' signing, zip, send, response processing, resend), and 100 to 105 are user cancellations. 999
    ''' is set at the start of every call, so a path that never records a result reports it.
    ''' </summary>
    Enum eCodigoRespuesta
        Correcta = 0

        ErrorParametrosEntrada = 1
        ErroreDocEntrada = 2
        ErrorTamanioMaximoSuperado = 3

        ErrorSolicitarTramite = 4
        ErroreDocRespuestaSolicitarTramite = 5

        ErrorSeleccionCertificados = 6
        ErrorConfirmacionEnvio = 7
        ErrorFirmaEnvio = 8

        ''' <summary>
        ''' None of these three signing codes is assigned in this class; they reach the caller only
        ''' through Tramite.CodigoRespuesta.
        ''' </summary>
        ErrorFirmareDocMemoriaInsuficiente = 9
        ErrorFirmareDocSolicitarTimeStamp = 10
        ErrorFirmareDocOtro = 11

        ErrorGenerarZip = 12
        ErrorEnviarTramite = 13


        ''' <summary>
        ''' 14 is recorded when the send succeeded but saving the returned files failed; 15 when the
        ''' send succeeded but the stored response text is empty.
        ''' </summary>
        ErrorProcesarRespuestaEnvioTramiteCorrecto = 14
        ErrorEnvioTramiteCorrectoSinNE = 15

        ErrorExtraerZip = 16

        ErrorReenvio = 17

        SeleccionCertificadosCancelado = 100
        ConfirmacionEnvioCancelado = 101
        FirmareDocCancelada = 102
        GenerarZipCancelado = 103
        EnviarTramiteCancelado = 104
        ExtraerZipCancelado = 105

        ErrorNoContemplado = 999
    End Enum

    'Operaciones asincronas bajo control de progreso
    Private Enum eOperacionProgreso
        ''' <summary>
        ''' Selects which branch the progress worker's DoWork handler runs; the entry point sets it
        ''' just before starting the worker.
        ''' </summary>
        FirmaYEnvio = 1
        Reenvio = 2
    End Enum

    'preguntar si esta reintentable...
    Enum eEnvioReintentable
        ''' <summary>
        ''' NoActivo makes the send loop ask the user and writes an empty EnvioReintentable node.
        ''' Reintentable also asks, and it adds the access code and confirmed presenter data to the
        ''' response so the caller can pass them to Reenvio later. NoReintentable shows the error
        ''' without asking and writes "False".
        ''' </summary>
        NoActivo = 0
        Reintentable = 1
        NoReintentable = 2
    End Enum

    ''' <summary>
    ''' Set after the first successful CargaGlobales so later calls skip loading again; a failed
    ''' load leaves it False, and the load is retried on the next call.
    ''' </summary>
    Private _claseinicializada As Boolean
    ''' <summary>
    ''' Filled during a call and read by GenerarXmlRespuesta in the entry points' Finally blocks.
    ''' The first flag decides whether the zip name appears; the second decides whether the NE and
    ''' acknowledgement names appear. Both are reset by each entry point and again at the start of
    ''' each DoWork run.
    ''' </summary>
    Private _zipgeneradocorrectamente As Boolean = False
    Private _zipenvidadocorrectamente As Boolean = False
    Private _ficherosrespuestageneradoscorrectamente As Boolean = False

    ''' <summary>
    ''' Exists only while the heavy step runs and is set back to Nothing afterwards;
    ''' CargarDatosReenvioDelDPR and the Finally blocks test it for Nothing before using it.
    ''' </summary>
    Private WithEvents _vprogreso As cProgreso = Nothing
    Private _operacionprogreso As eOperacionProgreso


    ''' <summary>
    ''' Failure is signalled by setting e.Cancel and leaving _zipgeneradocorrectamente False; the
    ''' entry point reads that flag after the worker ends instead of a return value. Every helper
    ''' called here records its own response code before returning False, so the handler only has to
    ''' stop.
    ''' </summary>
    Private Sub _vprogreso_DoWork(sender As Object, e As DoWorkEventArgs) Handles _vprogreso.DoWork
        Try
            ' Reset here so a failed or cancelled run never leaves a True from an earlier call.
            _zipgeneradocorrectamente = False
            _zipenvidadocorrectamente = False
            Select Case _operacionprogreso
                Case eOperacionProgreso.FirmaYEnvio
                    'firmar el documento
                    Dim firmae As New cFirmaeDoc
                    ' The signer gets the progress object so it can report progress; it is
                    ' disposed on both the failure and the success path before the zip step
                    ' starts.
                    If Not firmae.FirmareDoc(_vprogreso) Then
                        firmae.Dispose()
                        e.Cancel = True
                        Return
                    End If
                    firmae.Dispose()
                    'crear el zip
                    _zipgeneradocorrectamente = GeneraZip()
                    If Not _zipgeneradocorrectamente Then
                        e.Cancel = True
                        Return
                    End If
                    ' The size limit is checked on the finished zip. If the zip is too big, the
                    ' flag is forced back to False so the response does not name a zip that will
                    ' not be sent.
                    If Not ValidarTamanioMaximoEnvio() Then
                        _zipgeneradocorrectamente = False
                        e.Cancel = True
                        Return
                    End If
                Case eOperacionProgreso.Reenvio
                    ' In a resend the zip already exists, so its size is checked before any
                    ' unzipping is done.
                    If Not ValidarTamanioMaximoEnvio() Then
                        e.Cancel = True
                        Return
                    End If
                    'descomprimir el zip
                    _zipgeneradocorrectamente = ExtraeZip()
                    If Not _zipgeneradocorrectamente Then
                        e.Cancel = True
                        Return
                    End If
                    'cargar datos de presentante y registro
                    If Not CargarDatosReenvioDelDPR() Then
                        e.Cancel = True
                        Return
                    End If
            End Select
        Catch ex As Exception
            ' Any exception that escapes the helpers becomes ErrorNoContemplado with the exception
            ' text and stops the run like a normal failure.
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorNoContemplado, ex.Message, Nothing, Nothing)
            e.Cancel = True
        End Try
    End Sub


    ''' <summary>
    ''' caderror is filled by CargaGlobales on failure and handed back so the entry point can record
    ''' it with the response.
    ''' </summary>
    Private Function Inicializa(ByRef caderror As String) As Boolean
        If _claseinicializada Then
            Return True
        End If
        If CargaGlobales(caderror) Then
            _claseinicializada = True
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Permite al usuario seleccionar uno o dos certificados
    ''' </summary>
    ''' <returns></returns>
    Private Function SeleccionarCertificados() As Boolean
        Try
            Using fsel As New frmSeleccionCertificados
                fsel.WindowState = FormWindowState.Normal
                fsel.StartPosition = FormStartPosition.CenterScreen
                fsel.ShowDialog()
                fsel.Dispose()
            End Using
            ' The dialog reports through the shared RetornoFormulario.Retorno flag rather than
            ' through ShowDialog's result, so the flag is read only after the Using block has
            ' closed the form.
            If RetornoFormulario.Retorno Then
                Return True
            Else
                ' Closing the dialog without confirming counts as a cancellation (code 100), not
                ' an error; only an exception gives ErrorSeleccionCertificados.
                Tramite.AsignaRespuesta(eCodigoRespuesta.SeleccionCertificadosCancelado, String.Empty, Nothing, Nothing)
                Return False
            End If
        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorSeleccionCertificados, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Confirma con el usuario el envio de la petición. Permite modificar o añadir
    ''' datos del presentante (total o parcialmente anonimo) y el correo electrónico de respuesta
    ''' </summary>
    ''' <returns></returns>
    Private Function ConfirmarEnvio() As Boolean
        Try
            Using feconfirm As New frmConfirmarEnvio
                feconfirm.WindowState = FormWindowState.Normal
                feconfirm.StartPosition = FormStartPosition.CenterScreen
                feconfirm.ShowDialog()
                feconfirm.Dispose()
            End Using
            ' Same pattern as certificate selection: the outcome comes from
            ' RetornoFormulario.Retorno. EnviarTramite later reads the confirmed name, surnames
            ' and e-mail from Tramite, and the response XML may return them.
            If RetornoFormulario.Retorno Then
                Return True
            Else
                Tramite.AsignaRespuesta(eCodigoRespuesta.ConfirmacionEnvioCancelado, String.Empty, Nothing, Nothing)
                Return False
            End If
        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorConfirmacionEnvio, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' validar el xml de entrada y que los parametros de entrada esten dentro de lo previsto
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidarEntrada() As Boolean
        Dim ed As New cFirmaeDoc
        Dim caderror As String = String.Empty

        Try

            ' The checks run in a fixed order and stop at the first failure: four required
            ' parameters, file existence, an .XML extension compared case-insensitively (".xml"
            ' and ".Xml" both pass), then read access. Each check throws, so all of them end as
            ' ErrorParametrosEntrada with the localized message.
            If Formato.ValorNulo(Tramite.ParametrosEntrada.CodigoAplicacion) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "CodigoAplicacion", Nothing, Nothing))
            End If
            If Formato.ValorNulo(Tramite.ParametrosEntrada.VersionAplicacion) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "VersionAplicacion", Nothing, Nothing))
            End If
            If Formato.ValorNulo(Tramite.ParametrosEntrada.TipoSolicitud) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "TipoSolicitud", Nothing, Nothing))
            End If
            If Formato.ValorNulo(Tramite.ParametrosEntrada.PathFicheroeDoc) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "PathFicheroeDoc", Nothing, Nothing))
            End If
            If Not IO.File.Exists(Tramite.ParametrosEntrada.PathFicheroeDoc) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, Tramite.ParametrosEntrada.PathFicheroeDoc, Nothing, Nothing))
            End If
            If IO.Path.GetExtension(Tramite.ParametrosEntrada.PathFicheroeDoc).ToUpper <> ".XML" Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorFormatoFicheroEntrada, ".XML", Nothing, Nothing))
            End If
            If Not Util.Ficheros.FicheroHayAccesoLectura(Tramite.ParametrosEntrada.PathFicheroeDoc, 5000) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.NoHayAccesoDeLecturaAlFichero, Tramite.ParametrosEntrada.PathFicheroeDoc, Nothing, Nothing))
            End If

            'validar Xml (eDoc)
            If Not Tramite.eDocEntrada.Validar(Tramite.ParametrosEntrada.PathFicheroeDoc, caderror) Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErroreDocEntrada, caderror, Nothing, Nothing)
                Return False
            End If
            ' The size check runs after validation and reads the size from Tramite.eDocEntrada; it
            ' records ErrorTamanioMaximoSuperado itself.
            If Not ValidarTamanioMaximoFicherosEntrada() Then
                Return False
            End If

            ' Output file paths are assigned only once the input is accepted; a failure here is
            ' thrown so it is reported as ErrorParametrosEntrada.
            If Not Tramite.AsignaFicherosSalida(caderror) Then
                Throw New Exception(caderror)
            End If


            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorParametrosEntrada, ex.Message, Nothing, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' comprobar que el tamaño del zip no cla supera el maximo de megas. 
    ''' Este se internetna enviar al ws, despues de firmarlo y zipearlo
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidarTamanioMaximoEnvio() As Boolean
        Try
            Log(cLog.enumNivelLog.Normal, "ZIP: " & Tramite.PathFicheroZip)
            ' A missing path or file returns False without recording a code, so the code recorded
            ' earlier stays in Tramite.
            If Formato.ValorNulo(Tramite.PathFicheroZip) Then
                Return False
            End If
            If Not IO.File.Exists(Tramite.PathFicheroZip) Then
                Return False
            End If
            ' A configured limit of zero or less disables the check completely.
            If Configuracion.Servicio.MegaBytesMaximosEnvio <= 0 Then
                Return True
            End If
            ' Size is whole megabytes rounded down. 5,767,168 bytes is 5.5 MB and becomes 5, so
            ' with a limit of 5 it passes, while 6,291,456 bytes becomes 6 and is rejected. A file
            ' can therefore exceed the limit by just under one megabyte.
            Dim tamanioficherozip As Integer = CInt(Fix(FileLen(Tramite.PathFicheroZip) / 1024 / 1024))
            If tamanioficherozip > Configuracion.Servicio.MegaBytesMaximosEnvio Then
                ' The measured and configured sizes are passed along with the code.
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorTamanioMaximoSuperado, String.Empty, tamanioficherozip, Configuracion.Servicio.MegaBytesMaximosEnvio)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any exception here is reported as a zip error, since this check runs right after zip
            ' creation or before unzipping.
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorGenerarZip, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Comprueba el tamaño máximo rotal de los ficheros a enviar
    ''' </summary>
    ''' <returns></returns>
    Private Function ValidarTamanioMaximoFicherosEntrada() As Boolean
        Try
            ' Same limit and whole-megabyte truncation as the zip check, applied to the input
            ' files before signing. In FirmarEnviar an oversize request therefore fails before the
            ' user is asked for a certificate.
            If Configuracion.Servicio.MegaBytesMaximosEnvio <= 0 Then
                Return True
            End If
            Dim tamanioficheros As Integer = CInt(Fix(Tramite.eDocEntrada.TamanioFicherosZip / 1024 / 1024))
            If tamanioficheros > Configuracion.Servicio.MegaBytesMaximosEnvio Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorTamanioMaximoSuperado, String.Empty, tamanioficheros, Configuracion.Servicio.MegaBytesMaximosEnvio)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorParametrosEntrada, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' mostrar formulario de progreso si se envio correctamente o no el tramite
    ''' </summary>
    ''' <returns></returns>
    Private Function EnviarTramite() As Boolean
        Dim formprogreso As frmProgreso
        Dim retorno As Boolean
        Dim nombre As String = String.Empty
        Dim apellido1 As String = String.Empty
        Dim apellido2 As String = String.Empty
        Dim correoelectronico As String = String.Empty


        Dim resultado As String = String.Empty
        Try
            Log(cLog.enumNivelLog.Normal, "Tramite.Id_Tramite: " & Tramite.Id_Tramite)

            'Si el interesado ha modificado el nombre, apellidos o el correo electronico de respuesta, mandar luego los valores
            Dim datospresentante As New ceDocIdentificacionPresentante
            ' The presenter is taken from Tramite's list at the selected index; its COD_ACCESONIF
            ' goes with every send attempt.
            datospresentante = Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado)
            'si es un presentante del que se saben todos los datos, no se irán datos modificados...
            If datospresentante.PendienteCompletarNombre Then
                'mandar el nombre y los apellidos si es de los que no se conocen los apellidos
                If datospresentante.Tipo_Personalidad = "1" Then
                    nombre = Tramite.PresentanteNombreConfirmado
                    apellido1 = Tramite.PresentanteApellidosConfirmados
                End If
                'mandar el nombre solo si es una persona jurídica o una entidad jurídica/entidad sin personalidad jurídica
                If datospresentante.Tipo_Personalidad = "2" Or datospresentante.Tipo_Personalidad = "3" Then
                    nombre = Tramite.PresentanteNombreConfirmado
                End If
            End If
            ' The e-mail is included only when it was pending completion; otherwise an empty
            ' string is passed.
            If datospresentante.PendienteCompletarCorreoElectronico Then
                correoelectronico = Tramite.PresentanteCorreoElectronicoConfirmado
            End If

            'si hay error capturado preguntar si reintentar
            Do
                'enviar
                formprogreso = New frmProgreso(Tramite.ParametrosEntrada.CodigoAplicacion, Tramite.Id_Tramite, datospresentante.COD_ACCESONIF, Tramite.eDocEntrada.Tipo_Registro, Tramite.eDocEntrada.Codigo_Registro, Tramite.PathFicheroZip, Tramite.eDocEntrada.Numero_Documento, Tramite.eDocEntrada.Fecha_Documento, nombre, apellido1, correoelectronico)
                formprogreso.ShowDialog()
                retorno = formprogreso.ResultadoEnvio
                Dim eEnvioReintentable As eEnvioReintentable = formprogreso.EnvioReintentable
                ' Retry class and completion are stored in Tramite on every attempt, because
                ' GenerarXmlRespuesta reads them to fill the Id_Tramite and EnvioReintentable
                ' nodes.
                Tramite.EnvioReintentable = formprogreso.EnvioReintentable
                resultado = formprogreso.CadenaResultado
                Tramite.EnvioTramiteCompletado = formprogreso.SeHaCompletadoElEnvioDelFichero

                If retorno Then
                    Exit Do
                End If

                'si hay error preguntar si resignarlo...
                Dim codigorespuesta = formprogreso.CodigoRespuesta

                ' A user cancellation ends at once with code 104. Any other failure is recorded as
                ' ErrorEnviarTramite with the form's description before the retry question, so
                ' that code remains if the user declines.
                Select Case codigorespuesta
                    Case cComunicaciones.eCodigoRespuesta.EnvioCancelado
                        Tramite.AsignaRespuesta(eCodigoRespuesta.EnviarTramiteCancelado, String.Empty, Nothing, Nothing)
                        Return False
                    Case Else
                        Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorEnviarTramite, formprogreso.DescripcionError, Nothing, Nothing)
                End Select

                'si el tramite se ha enviado completamente pero no hay codigo de respuesta es el caso del siguiente error:
                'No hay NamespaceURI en la respuesta...
                'en este caso, no se ofrece la posibilidad de reintentarlo...
                If Not formprogreso.SeHaCompletadoElEnvioDelFichero Then
                    Return False
                End If

                ' Worked cases: NoReintentable shows the error and returns False. For NoActivo, a
                ' No returns False. For Reintentable, a No leaves the loop with retorno False,
                ' which the check after the loop also turns into False. A Yes in either case
                ' repeats the loop with a new form.
                Select Case eEnvioReintentable
                    Case eEnvioReintentable.NoReintentable
                        'mostrar mensaje de error
                        Idioma.MostrarMensaje(cIdioma.enumMensajes.ErrorEnvioNoReintentable, MessageBoxIcon.Error, MessageBoxButtons.OK, formprogreso.DescripcionError, Nothing, Nothing)
                        Return False
                    Case eEnvioReintentable.NoActivo
                        'preguntar si reintentar
                        If Idioma.MostrarMensaje(cIdioma.enumMensajes.DeseaReintentarElEnvio, MessageBoxIcon.Question, MessageBoxButtons.YesNo, formprogreso.DescripcionError, Nothing, Nothing) = DialogResult.No Then
                            Return False
                        End If
                    Case eEnvioReintentable.Reintentable
                        If Idioma.MostrarMensaje(cIdioma.enumMensajes.DeseaReintentarElEnvio, MessageBoxIcon.Question, MessageBoxButtons.YesNo, formprogreso.DescripcionError, Nothing, Nothing) = DialogResult.No Then
                            Exit Do
                        End If
                End Select
            Loop
            ' Reached after a successful attempt or after a declined Reintentable retry; only the
            ' first goes on.
            If Not retorno Then
                Return False
            End If

            'todo correcto, se guarda la respuesta...
            _zipenvidadocorrectamente = retorno
            ' The entry point checks _zipenvidadocorrectamente rather than this function's return
            ' value. The raw response text is kept for GenerarFicherosRespuestaCorrecta, which
            ' writes it as the NE file.
            Tramite.strXmleDocRespuestaNE = resultado

            Return True

        Catch ex As Exception
            ' Any exception in the loop, including from building the presenter data, is recorded
            ' as a send error.
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorEnviarTramite, ex.Message, Nothing, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' extrae los datos necesarios del fichero dpr para poder hacer el reenvio del zip
    ''' </summary>
    ''' <returns></returns>
    Private Function CargarDatosReenvioDelDPR() As Boolean
        Try
            Log(cLog.enumNivelLog.Normal, "Tramite.PathFicheroDPR: " & Tramite.PathFicheroDPR)

            ' The progress calls are guarded because _vprogreso is Nothing outside a worker run;
            ' "2/3" is shown as the overall step.
            If _vprogreso IsNot Nothing Then
                _vprogreso.IniciarProcesoSinValorMaximo(False, 0)
                _vprogreso.ActualizarProgreso(Idioma.ObtenerMensaje(cIdioma.enumMensajes.CargandoDatos, Nothing, Nothing, Nothing), 1)
                _vprogreso.ActualizarProgresoGeneral("2/3")
            End If

            Dim strxml As String
            Dim caderror As String = ""
            ' The unpacked DPR is read as XML without its embedded documents, and the text goes to
            ' Tramite, which loads the data needed for the resend and reports errors through
            ' caderror.
            strxml = meDoc.ObtenerXmlSinDocumentos(Tramite.PathFicheroDPR)

            If Not Tramite.CargarDatosReenvioDelDPR(strxml, caderror) Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErroreDocEntrada, caderror, Nothing, Nothing)
                Return False
            End If


            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErroreDocEntrada, ex.Message, Nothing, Nothing)
            Return False
        Finally
            ' The unpacked DPR is removed on every exit, success included, so its contents do not
            ' stay on disk.
            BorraXmlTemporal()
        End Try

    End Function


    ''' <summary>
    ''' Resend version of EnviarTramite, with the same attempt loop, cancellation codes and retry
    ''' rules. The access code comes from Tramite.ParametrosReenvio, and empty strings are passed
    ''' for name, surnames and e-mail.
    ''' </summary>
    Private Function ReenviarTramite() As Boolean
        Dim xmleDocRespuestaNE As String = String.Empty
        Dim retorno As Boolean
        Dim resultado As String = String.Empty
        Try
            Log(cLog.enumNivelLog.Normal, "Tramite.Id_Tramite: " & Tramite.Id_Tramite)

            Dim formprogreso As frmProgreso

            'si hay error capturado preguntar si reintentar
            Do
                'enviar
                formprogreso = New frmProgreso(Tramite.ParametrosEntrada.CodigoAplicacion, Tramite.Id_Tramite, Tramite.ParametrosReenvio.CodAccesoNIF, Tramite.eDocEntrada.Tipo_Registro, Tramite.eDocEntrada.Codigo_Registro, Tramite.PathFicheroZip, Tramite.eDocEntrada.Numero_Documento, Tramite.eDocEntrada.Fecha_Documento, "", "", "")
                formprogreso.ShowDialog()
                retorno = formprogreso.ResultadoEnvio
                Dim eEnvioReintentable As eEnvioReintentable = formprogreso.EnvioReintentable
                Tramite.EnvioReintentable = formprogreso.EnvioReintentable
                resultado = formprogreso.CadenaResultado
                Tramite.EnvioTramiteCompletado = formprogreso.SeHaCompletadoElEnvioDelFichero
                If retorno Then
                    Exit Do
                End If
                'si hay error preguntar si resignarlo...
                Dim codigorespuesta = formprogreso.CodigoRespuesta

                ' Cancellation gives code 104 and other failures ErrorEnviarTramite, exactly as in
                ' a first send.
                Select Case codigorespuesta
                    Case cComunicaciones.eCodigoRespuesta.EnvioCancelado
                        Tramite.AsignaRespuesta(eCodigoRespuesta.EnviarTramiteCancelado, String.Empty, Nothing, Nothing)
                        Return False
                    Case Else
                        Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorEnviarTramite, formprogreso.DescripcionError, Nothing, Nothing)
                End Select

                'si el tramite se ha enviado completamente pero no hay codigo de respuesta es el caso del siguiente error:
                'No hay NamespaceURI en la respuesta...
                'en este caso, no se ofrece la posibilidad de reintentarlo...
                If Not formprogreso.SeHaCompletadoElEnvioDelFichero Then
                    Return False
                End If

                ' NoReintentable stops after showing the error; the other two ask, and a No ends
                ' with False either directly or through the check after the loop.
                Select Case eEnvioReintentable
                    Case eEnvioReintentable.NoReintentable
                        'mostrar mensaje de error
                        Idioma.MostrarMensaje(cIdioma.enumMensajes.ErrorEnvioNoReintentable, MessageBoxIcon.Error, MessageBoxButtons.OK, formprogreso.DescripcionError, Nothing, Nothing)
                        Return False
                    Case eEnvioReintentable.NoActivo
                        'preguntar si reintentar
                        If Idioma.MostrarMensaje(cIdioma.enumMensajes.DeseaReintentarElEnvio, MessageBoxIcon.Question, MessageBoxButtons.YesNo, formprogreso.DescripcionError, Nothing, Nothing) = DialogResult.No Then
                            Return False
                        End If
                    Case eEnvioReintentable.Reintentable
                        If Idioma.MostrarMensaje(cIdioma.enumMensajes.DeseaReintentarElEnvio, MessageBoxIcon.Question, MessageBoxButtons.YesNo, formprogreso.DescripcionError, Nothing, Nothing) = DialogResult.No Then
                            Exit Do
                        End If
                End Select
            Loop
            If Not retorno Then
                Return False
            End If

            'todo correcto, se guarda la respuesta...
            _zipenvidadocorrectamente = retorno
            ' Kept for GenerarFicherosRespuestaCorrecta, which runs next in Reenvio.
            Tramite.strXmleDocRespuestaNE = resultado

            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorEnviarTramite, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Extrae los ficheros de la respuesta positiva y los escribe en disco. 
    ''' También genera el acuse de entrada
    ''' </summary>
    ''' <returns></returns>
    Private Function GenerarFicherosRespuestaCorrecta() As Boolean
        Dim xmltexto As New Util.XmlTexto
        Dim strXml64 As String = String.Empty
        Dim strXml As String = String.Empty
        Dim b64 As New Util.Base64
        Dim cerror As String = String.Empty

        Try
            ' An empty response string means no NE was received even though the send reported
            ' success; that case is recorded as code 15.
            If Tramite.strXmleDocRespuestaNE = String.Empty Then
                'no hay acuse de entrada
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorEnvioTramiteCorrectoSinNE, String.Empty, Nothing, Nothing)
                Return False
            End If
            'escribir el NE y el acuse de entrada
            xmltexto.Contenido = Tramite.strXmleDocRespuestaNE
            ' The full response is saved first, in UTF-8, as the NE file.
            If Not xmltexto.GuardarEnFichero(Tramite.PathFicheroNE, "UTF-8") Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlCrearFichero, Tramite.PathFicheroNE, Nothing, Nothing))
            End If
            ' The acknowledgement travels base64-encoded in the Contenido node. It is decoded as
            ' UTF-8 and stored in Tramite for the report generator.
            xmltexto.LeeNodo(Tramite.strXmleDocRespuestaNE, "Contenido", strXml64, False, "")
            strXml = b64.CadenaBase64ACadena(strXml64, "UTF-8")
            Tramite.strXmlAcuseEntrada = strXml
            Dim rp As New ReportePreviewService
            ' If the report cannot be built, any partial report file is deleted, and the decoded
            ' XML is written in ISO-8859-1 under PathFicheros with the same base name and ".Xml"
            ' (Acuse.abc becomes Acuse.Xml). The method still throws, so the call ends as code 14
            ' even when the XML copy was written; a write failure is appended to the message.
            If Not rp.GenerarReporteAcuseEntrada(cerror) Then
                Ficheros.FicheroBorra(Tramite.PathFicheroAcuseEntrada)
                'hay problemas al cargar el Acuse de entrada como XSP. Se va a guardar como XML
                xmltexto.Contenido = strXml
                Tramite.PathFicheroAcuseEntrada = IO.Path.Combine(Tramite.ParametrosEntrada.PathFicheros, IO.Path.GetFileNameWithoutExtension(Tramite.PathFicheroAcuseEntrada) & ".Xml")
                If Not xmltexto.GuardarEnFichero(Tramite.PathFicheroAcuseEntrada, "ISO-8859-1") Then
                    cerror = cerror & Environment.NewLine & Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlCrearFichero, Tramite.PathFicheroAcuseEntrada, Nothing, Nothing)
                End If
                Throw New Exception(cerror)
            End If

            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorProcesarRespuestaEnvioTramiteCorrecto, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Builds the text returned through XmlRespuesta. DprZipGenerado controls the zip name, and
    ''' TramiteEnviadoCorrectamente controls the NE and acknowledgement names. The fixed nodes are
    ''' always written, empty when they do not apply, so callers see the same set of elements after
    ''' any outcome.
    ''' </summary>
    Private Function GenerarXmlRespuesta(DprZipGenerado As Boolean, TramiteEnviadoCorrectamente As Boolean) As String
        Dim xmlrespuesta As New Util.XmlTexto
        Dim NombreFicheroNE As String = String.Empty
        Dim NombreAcuseEntrada As String = String.Empty

        xmlrespuesta.EscribeInicioXml("UTF-8")
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        xmlrespuesta.EscribeInicioNodo("RalvaRia-Respuesta", True)
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        xmlrespuesta.EscribeTexto(vbTab, False)
        'siempre
        xmlrespuesta.EscribeNodo("CodigoRespuesta", CInt(Tramite.CodigoRespuesta).ToString, True)
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        xmlrespuesta.EscribeTexto(vbTab, False)
        'siempre
        xmlrespuesta.EscribeNodo("DescripcionRespuesta", Tramite.DescripcionRespuesta, False)
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        'siempre
        xmlrespuesta.EscribeTexto(vbTab, False)
        'en caso de que no se haya enviado correctamente (No ha llegado a haber id o error enviando). 
        If Tramite.EnvioTramiteCompletado Then
            xmlrespuesta.EscribeNodo("Id_Tramite", Tramite.Id_Tramite, True)
        Else
            xmlrespuesta.EscribeNodo("Id_Tramite", String.Empty, True)
        End If

        xmlrespuesta.EscribeTexto(Environment.NewLine, False)

        ' Only the file name of the zip is written, without its folder.
        If Not DprZipGenerado Then
            xmlrespuesta.EscribeTexto(vbTab, False)
            xmlrespuesta.EscribeNodo("NombreFicheroDPRZip", String.Empty, True)
            xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        Else
            xmlrespuesta.EscribeTexto(vbTab, False)
            xmlrespuesta.EscribeNodo("NombreFicheroDPRZip", IO.Path.GetFileName(Tramite.PathFicheroZip), True)
            xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        End If


        ' Even after a successful send, a name is written only if that file exists on disk. This
        ' also picks up the acknowledgement written as XML under its changed name.
        If TramiteEnviadoCorrectamente Then
            If IO.File.Exists(Tramite.PathFicheroNE) Then
                NombreFicheroNE = IO.Path.GetFileName(Tramite.PathFicheroNE)
            End If
            If IO.File.Exists(Tramite.PathFicheroAcuseEntrada) Then
                NombreAcuseEntrada = IO.Path.GetFileName(Tramite.PathFicheroAcuseEntrada)
            End If
        Else
            NombreFicheroNE = String.Empty
            NombreAcuseEntrada = String.Empty
        End If

        'hay ficheros de respuesta
        'siempre
        xmlrespuesta.EscribeTexto(vbTab, False)
        xmlrespuesta.EscribeNodo("NombreFicheroNE", NombreFicheroNE, True)
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)
        'siempre
        xmlrespuesta.EscribeTexto(vbTab, False)
        xmlrespuesta.EscribeNodo("NombreFicheroAcuseEntrada", NombreAcuseEntrada, True)
        xmlrespuesta.EscribeTexto(Environment.NewLine, False)

        'si no es un ok
        If Tramite.CodigoRespuesta <> eCodigoRespuesta.Correcta And Tramite.EnvioTramiteCompletado Then
            Select Case Tramite.EnvioReintentable
                Case eEnvioReintentable.NoActivo
                    EscribeNodoCompleto(xmlrespuesta, "EnvioReintentable", "")
                Case eEnvioReintentable.Reintentable
                    EscribeNodoCompleto(xmlrespuesta, "EnvioReintentable", "True")
                    EscribeNodoCompleto(xmlrespuesta, "CodAccesoNif", Tramite.Lista_Identificacion_Presentante(Tramite.IndiceListaIdentificacion_Presentante_Seleccionado).COD_ACCESONIF)
                    EscribeNodoCompleto(xmlrespuesta, "PresentanteNombreConfirmado", Tramite.PresentanteNombreConfirmado)
                    EscribeNodoCompleto(xmlrespuesta, "PresentanteApellidosConfirmados", Tramite.PresentanteApellidosConfirmados)
                    EscribeNodoCompleto(xmlrespuesta, "PresentanteCorreoElectronicoConfirmado", Tramite.PresentanteCorreoElectronicoConfirmado)
                Case eEnvioReintentable.NoReintentable
                    EscribeNodoCompleto(xmlrespuesta, "EnvioReintentable", "False")
            End Select
        Else
            EscribeNodoCompleto(xmlrespuesta, "EnvioReintentable", "")

        End If

        xmlrespuesta.EscribeFinNodo("RalvaRia-Respuesta")

        Log(cLog.enumNivelLog.Normal, xmlrespuesta.Contenido)

        Return xmlrespuesta.Contenido
    End Function

    ''' <summary>
    ''' Writes one tab-indented node followed by a line break, matching the layout of the nodes
    ''' written inline above.
    ''' </summary>
    Private Sub EscribeNodoCompleto(txml As Util.XmlTexto, NombreNodo As String, ValorNodo As String)
        txml.EscribeTexto(vbTab, False)
        txml.EscribeNodo(NombreNodo, ValorNodo, True)
        txml.EscribeTexto(Environment.NewLine, False)
    End Sub
    ''' <summary>
    ''' Crea el fichero zip a enviar al servicio
    ''' </summary>
    ''' <returns></returns>
    Private Function GeneraZip() As Boolean
        Dim [oF]() As String
        Dim ozip As New cZipUtil
        Dim caderror As String = String.Empty

        Try
            Log(cLog.enumNivelLog.Normal, "DPR: " & Tramite.PathFicheroDPR)
            ' The zip holds a single entry, the DPR file.
            ReDim [oF](0)
            [oF](0) = Tramite.PathFicheroDPR

            ' Any CreaZip result other than cancellation or exception counts as success;
            ' cancellation maps to 103 and exception to 12 with the utility's message.
            Select Case ozip.CreaZip([oF], Tramite.PathFicheroZip, _vprogreso, caderror)
                Case cZipUtil.eCodigoRetorno.CanceladoPorElUsuario
                    Tramite.AsignaRespuesta(eCodigoRespuesta.GenerarZipCancelado, String.Empty, Nothing, Nothing)
                    Return False
                Case cZipUtil.eCodigoRetorno.Excepcion
                    Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorGenerarZip, caderror, Nothing, Nothing)
                    Return False
            End Select
            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorGenerarZip, ex.Message, Nothing, Nothing)
            Return False
        Finally
            ' The zip utility is disposed on every path, including exceptions.
            ozip.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Solicita un nuevo trámite
    ''' </summary>
    ''' <returns></returns>
    Private Function SolicitarTramite() As Boolean
        Dim idTramiteSalida As String = String.Empty
        Dim cadError As String = String.Empty

        Try
            Log(cLog.enumNivelLog.Normal, "Se va a solicitar un nuevo trámite")
            ' The connection is built with the certificate chosen by the user, so this must run
            ' after SeleccionarCertificados has filled Tramite.CertificadoMensaje.
            Dim comunicaciones As New cComunicaciones(Tramite.CertificadoMensaje.Certificate2)

            'SOLICITAR TRAMITE
            If Not comunicaciones.SolicitarTramite(Tramite.ParametrosEntrada.CodigoAplicacion, Tramite.ParametrosEntrada.VersionAplicacion, Tramite.ParametrosEntrada.TipoSolicitud, idTramiteSalida) Then
                Dim codigorespuesta = comunicaciones.CodigoRespuesta
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorSolicitarTramite, comunicaciones.DescripcionError, Nothing, Nothing)
                Return False
            End If

            'carga los datos de salida de la solicitud y genera los ficheros de la solicutid
            If Not Tramite.CargareDocRespuestaSolicitud(idTramiteSalida, cadError) Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErroreDocRespuestaSolicitarTramite, cadError, Nothing, Nothing)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorSolicitarTramite, ex.Message, Nothing, Nothing)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' If deleting fails, opening the file with FileMode.Create truncates an existing file to zero
    ''' bytes or creates an empty one, so its content does not remain; any error from that attempt
    ''' is ignored.
    ''' </summary>
    Private Sub BorraXmlTemporal()
        'al final borrar el fichero temporal(eliminar)
        If Not Util.Ficheros.FicheroBorra(Tramite.PathFicheroDPR) Then
            Try
                Using fs As New IO.FileStream(Tramite.PathFicheroDPR, IO.FileMode.Create, IO.FileAccess.Write)
                End Using
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unpacks the supplied zip to Tramite.PathFicheroDPR for a resend; a missing zip and any zip
    ''' failure map to 16, and user cancellation maps to 105.
    ''' </summary>
    Private Function ExtraeZip() As Boolean
        Dim ozip As New cZipUtil
        Dim caderror As String = String.Empty

        Try
            Log(cLog.enumNivelLog.Normal, "Tramite.PathFicheroZip: " & Tramite.PathFicheroZip)

            If Not IO.File.Exists(Tramite.PathFicheroZip) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, Tramite.PathFicheroZip, Nothing, Nothing))
            End If
            Select Case ozip.DescomprimirUnFichero(Tramite.PathFicheroZip, Tramite.PathFicheroDPR, _vprogreso, caderror)
                Case cZipUtil.eCodigoRetorno.CanceladoPorElUsuario
                    Tramite.AsignaRespuesta(eCodigoRespuesta.ExtraerZipCancelado, String.Empty, Nothing, Nothing)
                    Return False
                Case cZipUtil.eCodigoRetorno.Excepcion
                    Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorExtraerZip, caderror, Nothing, Nothing)
                    Return False
            End Select
            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorExtraerZip, ex.Message, Nothing, Nothing)
            Return False
        Finally
            ozip.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="CodigoAplicacion"></param> 
    ''' <param name="VersionAplicacion"></param>
    ''' <param name="TipoSolicitud"></param>
    ''' <param name="PathFicheroeDoc"></param>
    ''' <param name="DobleCertificado"></param>
    ''' <param name="PermitirDatosFacturacion">Si es True no se mostraran los datos de facturación</param>
    ''' <param name="CodigoRespuesta"></param>
    ''' <param name="XmlRespuesta"></param>
    ''' <returns></returns>
    Public Function FirmarEnviar(ByVal CodigoAplicacion As String,
                                 ByVal VersionAplicacion As String,
                                 ByVal TipoSolicitud As String,
                                 ByVal PathFicheroeDoc As String,
                                 ByVal DobleCertificado As Boolean,
                                 ByVal PermitirDatosFacturacion As Boolean,
                                 ByRef CodigoRespuesta As eCodigoRespuesta,
                                 ByRef XmlRespuesta As String) As Boolean

        Dim caderror As String = String.Empty
        Dim TamanioTotalEnvio As Long
        Dim TamanioTotalFicherosParaEnviar As Long
        Dim tamanieTotalFicherosAEnviarComprimidos As Long
        Dim EstimacionTiempoMinutos As Integer
        Dim EstimacionTiempoSegundos As Long
        Try

            ' The outputs get failure defaults first; the Finally block overwrites both from
            ' Tramite on every exit, early returns included.
            CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
            _zipgeneradocorrectamente = False
            _zipenvidadocorrectamente = False
            XmlRespuesta = String.Empty
            ' An initialization failure still passes through Finally, so a response XML is
            ' produced with code 999.
            If Not Inicializa(caderror) Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorNoContemplado, caderror, Nothing, Nothing)
                Return False
            End If
            'convertir información de entrada a variables de la clase

            Tramite.CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
            ' Application code and request type are stored upper-cased, so "abc" and "ABC" are
            ' treated alike downstream.
            Tramite.ParametrosEntrada.CodigoAplicacion = CodigoAplicacion.ToUpper
            Tramite.ParametrosEntrada.VersionAplicacion = VersionAplicacion
            Tramite.ParametrosEntrada.TipoSolicitud = TipoSolicitud.ToUpper
            Tramite.ParametrosEntrada.PathFicheroeDoc = PathFicheroeDoc
            Tramite.ParametrosEntrada.DobleCertificado = DobleCertificado
            Tramite.ParametrosEntrada.PermitirDatosFacturacionManual = PermitirDatosFacturacion

            'validar el Xml (eDoc), los parametros de entrada, y asignar los ficheros a enviar
            If Not ValidarEntrada() Then
                Return False
            End If
            'verifica caracteristicas de la configuracion y pregunta por el certificacdo a utilizar
            If Configuracion.EnDesarrollo Then
                Dim msg = "Se está utilizando configuración en desarrollo" & Environment.NewLine & Environment.NewLine
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarCodigoRegistro) Then
                    msg = msg & "Se fuerza el código de registro destino:" & Environment.NewLine & Configuracion.Desarrollo.ForzarCodigoRegistro & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlBase) Then
                    msg = msg & "Se fuerza la url base del servicio:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlBase & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarLDAP_Host) Then
                    msg = msg & "Se fuerza LDAP_Host:" & Environment.NewLine & Configuracion.Desarrollo.ForzarLDAP_Host & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlXmlReenvio) Then
                    msg = msg & "Se fuerza UrlXmlReenvio:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlXmlReenvio & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlReportarErrores) Then
                    msg = msg & "Se fuerza UrlReportarErrores:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlReportarErrores & Environment.NewLine & Environment.NewLine
                End If
                Idioma.MostrarMensajeCadena(msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing)
                Log(cLog.enumNivelLog.Normal, msg)
            End If
            If Not SeleccionarCertificados() Then
                Return False
            End If


            ' The certificate's hash is logged to identify which certificate was used.
            Log(cLog.enumNivelLog.Normal, "Certificado seleccionado: " & Tramite.CertificadoMensaje.Certificate2.GetCertHashString)

            ' ServicePointManager settings apply to the whole process; TLS 1.2 is set here, before
            ' the first service call.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            'Solicitar trámite
            If Not SolicitarTramite() Then
                Return False
            End If

            'confirmar datos presentante y envio
            If Not ConfirmarEnvio() Then
                Return False
            End If

            'Estimar el tiempo de espera
            TamanioTotalFicherosParaEnviar = CLng(Tramite.eDocEntrada.TamanioFicheros * 1.1)
            ' Estimated upload size is input size times the files-to-document ratio times the
            ' document-to-zip ratio. For example, 10,000,000 bytes with ratios 1.3 and 0.8 gives
            ' 13,000,000 and then 10,400,000 bytes passed to EstimarEsperaRespuesta.
            tamanieTotalFicherosAEnviarComprimidos = CLng(Tramite.eDocEntrada.TamanioFicheros * Configuracion.RatioFicheosAeDoc)
            TamanioTotalEnvio = CLng(tamanieTotalFicherosAEnviarComprimidos * Configuracion.RatioeDocAZip)
            Tramite.EstimarEsperaRespuesta(TamanioTotalEnvio, EstimacionTiempoMinutos, EstimacionTiempoSegundos)

            'progreso para generar el Zip y firmar electrónicamente el documento
            _vprogreso = New cProgreso(True, True)
            _operacionprogreso = eOperacionProgreso.FirmaYEnvio
            _vprogreso.Iniciar(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FirmaYEnvio, Nothing, Nothing, Nothing), "", "", True)
            _vprogreso.FinalizarProgreso()
            _vprogreso = Nothing


            'en esta clase
            If Not _zipgeneradocorrectamente Then
                Return False
            End If

            'enviar zip
            EnviarTramite()
            If Not _zipenvidadocorrectamente Then
                Return False
            End If

            'si hay se guarda el acuse de entrada, se obtienen los ficheros aenviar de respuesta
            _ficherosrespuestageneradoscorrectamente = GenerarFicherosRespuestaCorrecta()
            If Not _ficherosrespuestageneradoscorrectamente Then
                Return False
            End If
            'todo correcto
            Tramite.AsignaRespuesta(eCodigoRespuesta.Correcta, String.Empty, Nothing, Nothing)
            Return True
        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorFirmaEnvio, ex.Message, Nothing, Nothing)
            Return False
        Finally
            'asignar la respuesta en el objeto del tramite

            BorraXmlTemporal()
            ' Finishes the progress object if an exception skipped the normal cleanup above.
            If _vprogreso IsNot Nothing Then
                _vprogreso.FinalizarProgreso()

            End If

            ' Tramite holds the last recorded code, so the caller sees the stage that failed; the
            ' two flags decide which file names the response includes.
            CodigoRespuesta = Tramite.CodigoRespuesta
            XmlRespuesta = GenerarXmlRespuesta(_zipgeneradocorrectamente, _zipenvidadocorrectamente)
        End Try

    End Function

    ''' <summary>
    ''' reenvia el tramite con el fichero zip seleccionado
    ''' </summary>
    ''' <param name="CodigoAplicacion"></param>
    ''' <param name="PathFicheroZip"></param>
    ''' <param name="CodAccesoNif"></param>
    ''' <param name="PresentanteNombreConfirmado"></param>
    ''' <param name="PresentanteApellidosConfirmados"></param>
    ''' <param name="PresentanteCorreoElectronicoConfirmado"></param>
    ''' <param name="CodigoRespuesta"></param>
    ''' <param name="XmlRespuesta"></param>
    ''' <returns></returns>
    Public Function Reenvio(ByVal CodigoAplicacion As String,
                            ByVal PathFicheroZip As String,
                            ByVal CodAccesoNif As String,
                            ByVal PresentanteNombreConfirmado As String,
                            ByVal PresentanteApellidosConfirmados As String,
                            ByVal PresentanteCorreoElectronicoConfirmado As String,
                            ByRef CodigoRespuesta As eCodigoRespuesta,
                            ByRef XmlRespuesta As String) As Boolean

        Dim caderror As String = String.Empty

        Dim TamanioTotalEnvio As Long
        Dim EstimacionTiempoMinutos As Integer
        Dim EstimacionTiempoSegundos As Long
        Try

            CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
            _zipgeneradocorrectamente = False
            _zipenvidadocorrectamente = False
            XmlRespuesta = String.Empty
            If Not Inicializa(caderror) Then
                Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorNoContemplado, caderror, Nothing, Nothing)
                Return False
            End If
            'convertir información de entrada a variables de la clase
            Tramite.CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
            Tramite.ParametrosEntrada.CodigoAplicacion = CodigoAplicacion.ToUpper
            ' Marks the procedure as a resend in Tramite before any check can fail.
            Tramite.TipoEnvio = cTramite.eTipoEnvio.Reenvio

            ' These checks throw, and the catch reports them as ErrorReenvio (17), not as
            ' parameter errors.
            If Formato.ValorNulo(PathFicheroZip) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "PathFicheroZip", Nothing, Nothing))
            End If
            If Formato.ValorNulo(CodAccesoNif) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.ParametroVacio, "CodAccesoNif", Nothing, Nothing))
            End If
            If Not IO.File.Exists(PathFicheroZip) Then
                Throw New Exception(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FicheroNoExiste, PathFicheroZip, Nothing, Nothing))
            End If
            ' Output paths are assigned from the supplied zip before anything else runs; the
            ' worker and ReenviarTramite then read Tramite.PathFicheroZip and
            ' Tramite.PathFicheroDPR.
            If Not Tramite.AsignaFicherosSalidaReenvio(PathFicheroZip, caderror) Then
                Throw New Exception(caderror)
            End If

            ' Stored for the later steps; of these four, only the access code is read in this
            ' class.
            Tramite.ParametrosReenvio.CodAccesoNIF = CodAccesoNif
            Tramite.ParametrosReenvio.PresentanteNombreConfirmado = PresentanteNombreConfirmado
            Tramite.ParametrosReenvio.PresentanteApellidosConfirmados = PresentanteApellidosConfirmados
            Tramite.ParametrosReenvio.PresentanteCorreoElectronicoConfirmado = PresentanteCorreoElectronicoConfirmado

            If Configuracion.EnDesarrollo Then
                Dim msg = "Se está utilizando configuración en desarrollo" & Environment.NewLine & Environment.NewLine
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarCodigoRegistro) Then
                    msg = msg & "Se fuerza el código de registro destino:" & Environment.NewLine & Configuracion.Desarrollo.ForzarCodigoRegistro & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlBase) Then
                    msg = msg & "Se fuerza la url base del servicio:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlBase & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarLDAP_Host) Then
                    msg = msg & "Se fuerza LDAP_Host:" & Environment.NewLine & Configuracion.Desarrollo.ForzarLDAP_Host & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlXmlReenvio) Then
                    msg = msg & "Se fuerza UrlXmlReenvio:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlXmlReenvio & Environment.NewLine & Environment.NewLine
                End If
                If Not Formato.ValorNulo(Configuracion.Desarrollo.ForzarUrlReportarErrores) Then
                    msg = msg & "Se fuerza UrlReportarErrores:" & Environment.NewLine & Configuracion.Desarrollo.ForzarUrlReportarErrores & Environment.NewLine & Environment.NewLine
                End If
                Idioma.MostrarMensajeCadena(msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, Nothing, Nothing)
                Log(cLog.enumNivelLog.Normal, msg)
            End If
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            'Estimar el tiempo de espera
            TamanioTotalEnvio = New IO.FileInfo(PathFicheroZip).Length
            Tramite.EstimarEsperaRespuesta(TamanioTotalEnvio, EstimacionTiempoMinutos, EstimacionTiempoSegundos)

            'progreso para extraer el Zip
            _vprogreso = New cProgreso(True, True)
            _operacionprogreso = eOperacionProgreso.Reenvio
            _vprogreso.Iniciar(Idioma.ObtenerMensaje(cIdioma.enumMensajes.FirmaYEnvio, Nothing, Nothing, Nothing), "", "", True)
            _vprogreso.FinalizarProgreso()
            _vprogreso = Nothing


            'en esta clase
            If Not _zipgeneradocorrectamente Then
                Return False
            End If

            'enviar zip
            ReenviarTramite()
            If Not _zipenvidadocorrectamente Then
                Return False
            End If

            'si hay se guarda el acuse de entrada, se obtienen los ficheros aenviar de respuesta
            _ficherosrespuestageneradoscorrectamente = GenerarFicherosRespuestaCorrecta()
            If Not _ficherosrespuestageneradoscorrectamente Then
                Return False
            End If
            'todo correcto
            Tramite.AsignaRespuesta(eCodigoRespuesta.Correcta, String.Empty, Nothing, Nothing)
            Return True

        Catch ex As Exception
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorReenvio, ex.Message, Nothing, Nothing)
            Return False
        Finally
            'asignar la respuesta en el objeto del tramite

            If _vprogreso IsNot Nothing Then
                _vprogreso.FinalizarProgreso()

            End If

            CodigoRespuesta = Tramite.CodigoRespuesta
            XmlRespuesta = GenerarXmlRespuesta(_zipgeneradocorrectamente, _zipenvidadocorrectamente)
        End Try

    End Function

#Region "desarrollo"

    ''' <summary>
    ''' Development entry point. It stores the override values in Configuracion.Desarrollo and
    ''' enables logging in the zip's folder, then delegates to Reenvio, which warns about the active
    ''' overrides.
    ''' </summary>
    Public Function ReenvioDesarrollo(ByVal CodigoAplicacion As String,
                ByVal PathFicheroZip As String,
                ByVal CodAccesoNif As String,
                ByVal PresentanteNombreConfirmado As String,
                ByVal PresentanteApellidosConfirmados As String,
                ByVal PresentanteCorreoElectronicoConfirmado As String,
                ByRef CodigoRespuesta As eCodigoRespuesta,
                ByRef XmlRespuesta As String,
                ByVal CodigoRegistroForzado As String,
                ByVal UrlBaseServicioForzada As String,
                ByVal LDAP_HostForzada As String,
                ByVal UrlXmlReenvioForzada As String,
                ByVal UrlReportarErroresForzada As String) As Boolean

        Dim caderror As String = String.Empty
        CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
        XmlRespuesta = String.Empty
        ' If initialization fails, the response XML is built here, because Reenvio, whose Finally
        ' normally builds it, is never called.
        If Not Inicializa(caderror) Then
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorNoContemplado, caderror, Nothing, Nothing)
            XmlRespuesta = GenerarXmlRespuesta(False, False)
            Return False
        End If
        Tramite.CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
        ActivarLog(IO.Path.GetDirectoryName(PathFicheroZip))
        Configuracion.Desarrollo.ForzarCodigoRegistro = CodigoRegistroForzado
        ' Only one trailing slash is removed: "base/" becomes "base", while "base//" becomes
        ' "base/".
        If UrlBaseServicioForzada.EndsWith("/") Then
            UrlBaseServicioForzada = UrlBaseServicioForzada.Substring(0, UrlBaseServicioForzada.Length - 1)
        End If
        Configuracion.Desarrollo.ForzarUrlBase = UrlBaseServicioForzada
        Configuracion.Desarrollo.ForzarLDAP_Host = LDAP_HostForzada
        Configuracion.Desarrollo.ForzarUrlXmlReenvio = UrlXmlReenvioForzada
        Configuracion.Desarrollo.ForzarUrlReportarErrores = UrlReportarErroresForzada

        ' Development mode is switched on when any of the first three overrides is non-empty. The
        ' two URL overrides alone do not turn it on, and nothing here turns it off again.
        If Not Formato.ValorNulo(CodigoRegistroForzado) Or Not Formato.ValorNulo(UrlBaseServicioForzada) Or Not Formato.ValorNulo(LDAP_HostForzada) Then
            Configuracion.EnDesarrollo = True
        End If

        If Reenvio(CodigoAplicacion, PathFicheroZip, CodAccesoNif, PresentanteNombreConfirmado, PresentanteApellidosConfirmados, PresentanteCorreoElectronicoConfirmado, CodigoRespuesta, XmlRespuesta) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same set-up as ReenvioDesarrollo, except that logging goes to the input document's folder;
    ''' it then delegates to FirmarEnviar.
    ''' </summary>
    Public Function FirmaEnvioDesarrollo(ByVal CodigoAplicacion As String,
                                 ByVal VersionAplicacion As String,
                                 ByVal TipoSolicitud As String,
                                 ByVal PathFicheroeDoc As String,
                                 ByVal DobleCertificado As Boolean,
                                 ByVal PermitirDatosFacturacion As Boolean,
                                 ByRef CodigoRespuesta As eCodigoRespuesta,
                                 ByRef XmlRespuesta As String,
                                 ByVal CodigoRegistroForzado As String,
                                 ByVal UrlBaseServicioForzada As String,
                                 ByVal LDAP_HostForzada As String,
                                 ByVal UrlXmlReenvioForzada As String,
                                 ByVal UrlReportarErroresForzada As String) As Boolean

        Dim caderror As String = String.Empty
        CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
        XmlRespuesta = String.Empty
        If Not Inicializa(caderror) Then
            Tramite.AsignaRespuesta(eCodigoRespuesta.ErrorNoContemplado, caderror, Nothing, Nothing)
            ' Built here because FirmarEnviar, whose Finally normally builds the response, is not
            ' reached.
            XmlRespuesta = GenerarXmlRespuesta(False, False)
            Return False
        End If
        Tramite.CodigoRespuesta = eCodigoRespuesta.ErrorNoContemplado
        ActivarLog(IO.Path.GetDirectoryName(PathFicheroeDoc))
        Configuracion.Desarrollo.ForzarCodigoRegistro = CodigoRegistroForzado
        If UrlBaseServicioForzada.EndsWith("/") Then
            UrlBaseServicioForzada = UrlBaseServicioForzada.Substring(0, UrlBaseServicioForzada.Length - 1)
        End If
        Configuracion.Desarrollo.ForzarUrlBase = UrlBaseServicioForzada
        Configuracion.Desarrollo.ForzarLDAP_Host = LDAP_HostForzada
        Configuracion.Desarrollo.ForzarUrlXmlReenvio = UrlXmlReenvioForzada
        Configuracion.Desarrollo.ForzarUrlReportarErrores = UrlReportarErroresForzada

        ' Same switch-on rule as in ReenvioDesarrollo: only the registry code, base URL or LDAP
        ' host override enables development mode.
        If Not Formato.ValorNulo(CodigoRegistroForzado) Or Not Formato.ValorNulo(UrlBaseServicioForzada) Or Not Formato.ValorNulo(LDAP_HostForzada) Then
            Configuracion.EnDesarrollo = True
        End If

        If FirmarEnviar(CodigoAplicacion, VersionAplicacion, TipoSolicitud, PathFicheroeDoc, DobleCertificado, PermitirDatosFacturacion, CodigoRespuesta, XmlRespuesta) Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Sub DesarrolloPrueba()

    End Sub

#End Region


End Class
