' Signs a file with a certificate identified by issuer and serial number, then attaches a
' timestamp to the resulting hash. FirmarFichero resets the output fields and measures the file. A
' file below the configured size threshold is read whole into Base64 and signed in memory; a
' larger one is signed from its path. Firmar then drives the external Signer in a fixed order, and
' afterwards gets a timestamp either from the TimeStamp class or from a service through
' cComunicaciones, depending on configuration. Results and error details are left in fields that
' callers read through the read-only properties. An error code of -2 is classed as out of memory
' when the signer's log file contains that exception.
#Region " Imports "

Imports System.IO
Imports System.Xml
Imports RalvaRia.Util

#End Region ' Imports

Namespace eFirma
Friend Class Firmar

#Region " Declaraciones "

    ''' <summary>
    ''' Marks where a block in the signer log begins; EsErrorFaltaDeMemoria reads only the last such
    ''' block.
    ''' </summary>
    Private Const kTextoInicioBloqueLog As String = "Software"
    ''' <summary>
    ''' Upper bound passed to the log reader for the size of the block it returns.
    ''' </summary>
    Private Const kLongitudMaximaBloqueLog As Long = 30000
    Private Const kNombreCodificacionLong As String = "UTF-8"
    ''' <summary>
    ''' Text whose presence in the last log block turns a -2 return code into
    ''' ErrorSystemOutOfMemory.
    ''' </summary>
    Private Const kTextoLogOutOfMemory As String = "System.OutOfMemoryException"

#End Region ' Declaraciones

#Region " Constructores y Destructores "

#End Region ' Constructores y Destructores

#Region " Propiedades Privadas "

    ''' <summary>
    ''' True only after the signature and the timestamp have both been obtained.
    ''' </summary>
    Private _Resultado As Boolean
    Private _ContenidoB64 As String
    Private _FirmaB64 As String
    Private _HashB64 As String
    Private _TimeStampB64 As String
    Private _TimeHour As Date
    ''' <summary>
    ''' Last return code from the signer or timestamp calls, where 1 means success, or -1000 when
    ''' the timestamp service fails.
    ''' </summary>
    Private _CodigoError As Integer
    Private _DescripcionError As String
    ''' <summary>
    ''' Recomputed by CalcularSiEsFicheroGranTamanio for each file; decides between in-memory and
    ''' path-based signing.
    ''' </summary>
    Private _EsFicheroGranTamanio As Boolean
    Private _PathFicheroAFirmar As String

#End Region ' Propiedades Privadas

#Region " Propiedades Públicas "

    Public ReadOnly Property Resultado() As Boolean
        Get
            Return _Resultado
        End Get
    End Property

    Public ReadOnly Property ContenidoB64() As String
        Get
            Return _ContenidoB64
        End Get
    End Property

    Public ReadOnly Property FirmaB64() As String
        Get
            Return _FirmaB64
        End Get
    End Property

    Public ReadOnly Property HashB64() As String
        Get
            Return _HashB64
        End Get
    End Property

    Public ReadOnly Property TimeStampB64() As String
        Get
            Return _TimeStampB64
        End Get
    End Property

    Public ReadOnly Property TimeHour() As Date
        Get
            Return _TimeHour
        End Get
    End Property

    Public ReadOnly Property TimeHourString() As String
        Get
            ' In a custom format string, "/" is replaced by the current culture's date separator,
            ' so the text may differ between machines.
            Return _TimeHour.ToString("dd/MM/yyyy HH:mm:ss")
        End Get
    End Property

    Public ReadOnly Property CodigoError() As Integer
        Get
            Return _CodigoError
        End Get
    End Property

    Public ReadOnly Property DescripcionError() As String
        Get
            Return _DescripcionError
        End Get
    End Property

    Public ReadOnly Property EsFicheroGranTamanio() As Boolean
        Get
            Return _EsFicheroGranTamanio
        End Get
    End Property

    Public ReadOnly Property PathFicheroAFirmar() As String
        Get
            Return _PathFicheroAFirmar
        End Get
    End Property

#End Region ' Propiedades Públicas

#Region " Funciones Privadas "

    ''' <summary>
    ''' Returns the configured LDAP connection XML. When a development host override is set, the
    ''' ORGANIZATION/LDAP_HOST node's text is replaced and the document re-serialized. If that node
    ''' is missing, the string is returned unchanged. Invalid XML makes LoadXml throw to the caller.
    ''' </summary>
    Private Function ObtenerConfiguracionLDAP() As String
        Dim CadConexionLDAP As String
        Dim XmlDoc As XmlDocument
        Dim XmlNode As XmlNode

        CadConexionLDAP = MGeneral.Configuracion.eFirma.ConfiguracionLDAP

        If Not Formato.ValorNulo(MGeneral.Configuracion.Desarrollo.ForzarLDAP_Host) Then
            XmlDoc = New XmlDocument
            ' Keeps the original whitespace so the re-serialized XML differs from the configured
            ' text only in the host value.
            XmlDoc.PreserveWhitespace = True
            XmlDoc.LoadXml(CadConexionLDAP)
            XmlNode = XmlDoc.SelectSingleNode("ORGANIZATION/LDAP_HOST")
            If XmlNode IsNot Nothing Then
                XmlNode.InnerText = MGeneral.Configuracion.Desarrollo.ForzarLDAP_Host
                CadConexionLDAP = XmlDoc.InnerXml()
            End If
        End If
        Return CadConexionLDAP
    End Function

    ''' <summary>
    ''' Points the signer library's log at the temp-folder file that EsErrorFaltaDeMemoria later
    ''' reads; with InicializarLog it also resets the log configuration after setting it. Errors are
    ''' rethrown.
    ''' </summary>
    Private Function EstablecerFicheroLog(InicializarLog As Boolean) As Boolean
        Dim objTSTConfig As com.corpme.TSTConfig
        Dim NivelTraza As Integer
        Dim PathFicheroLogFirma As String

        Try
            objTSTConfig = New com.corpme.TSTConfig()
            NivelTraza = MGeneral.Configuracion.eFirma.NivelTrazaLog
            ' The trace level is clamped to 1..9, so a configured 0 becomes 1 and a configured 12
            ' becomes 9.
            If NivelTraza < 1 Then NivelTraza = 1
            If NivelTraza > 9 Then NivelTraza = 9
            PathFicheroLogFirma = PathFicheroLog()
            objTSTConfig.SetLogConfiguration(PathFicheroLogFirma, NivelTraza)
            If InicializarLog Then objTSTConfig.ResetLogConfiguration()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Both the log configuration and the out-of-memory check use this path, so they always refer
    ''' to the same file.
    ''' </summary>
    Private Function PathFicheroLog() As String
        Dim PathFicheroLogFirma As String

        Try
            PathFicheroLogFirma = Path.Combine(Path.GetTempPath(), MGeneral.Configuracion.eFirma.NombreFicheroLog)
            Return PathFicheroLogFirma
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole file into memory and returns it as Base64. Base64 turns each 3 bytes into 4
    ''' characters, so a 3 MB file gives about 4 M characters. A blank or nonexistent path returns
    ''' False with an empty result and leaves CadError untouched; only exceptions fill CadError.
    ''' </summary>
    Public Function FicheroBinarioABase64(FicheroOrigen As String, ByRef CadenaB64Resultante As String, ByRef CadError As String) As Boolean
        Dim FileS As FileStream = Nothing
        Dim BufferedS As BufferedStream
        Dim bytBuffer As Byte()
        Dim CadenaB64 As String
        Try
            FicheroBinarioABase64 = False

            CadenaB64Resultante = String.Empty

            If Len(Trim(FicheroOrigen)) = 0 Then Exit Function
            If File.Exists(FicheroOrigen) = False Then Exit Function

            FileS = New FileStream(FicheroOrigen, FileMode.Open, FileAccess.Read)
            BufferedS = New BufferedStream(FileS)
            ReDim bytBuffer(BufferedS.Length - 1)

            BufferedS.Read(bytBuffer, 0, BufferedS.Length)
            FileS.Close()
            BufferedS.Flush()
            BufferedS.Close()
            CadenaB64 = Convert.ToBase64String(bytBuffer)
            CadenaB64Resultante = CadenaB64

            FicheroBinarioABase64 = True

        Catch e As Exception
            CadError = e.Message
            FicheroBinarioABase64 = False
        Finally
            ' Closes the stream again in case an exception came before the explicit Close.
            If FileS IsNot Nothing Then FileS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads the timestamp host and port from configuration into the ByRef arguments. It returns
    ''' True unless reading them throws, in which case the exception is rethrown.
    ''' </summary>
    Private Function ObtenerConfiguracionTimeStamp(ByRef HostTimestamp As String, ByRef PortTimestamp As Integer) As Boolean
        Try
            ObtenerConfiguracionTimeStamp = False
            HostTimestamp = MGeneral.Configuracion.eFirma.HostTimeStamp
            PortTimestamp = MGeneral.Configuracion.eFirma.PortTimeStamp
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' An empty result makes Firmar stop with a configuration error before the signer is given
    ''' content.
    ''' </summary>
    Private Function ObtenerAlgoritmoFirma() As String
        Dim DescAlgoritmoFirma As String
        DescAlgoritmoFirma = MGeneral.Configuracion.eFirma.AlgoritmoFirma
        Return DescAlgoritmoFirma
    End Function

    ''' <summary>
    ''' Turns a signer return code into a localized message with the code as its argument. Codes -1
    ''' to -6 describe signature and certificate checks, -101 to -106 the timestamp checks, and any
    ''' other code gets the generic signing error.
    ''' </summary>
    Private Function DescripcioneRetornoCorpmeeFirma(Codigo As Integer) As String
        Dim CadResultado As String
        CadResultado = String.Empty
        Select Case Codigo
            Case -1
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ceFErrorInternoVerificandoPKCS7, Codigo.ToString())
            Case -2
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorFirmaDocumento, Codigo.ToString())
            Case -3
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorCertificadoNoValido, Codigo.ToString())
            Case -4
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorNoHaSidoPosibleComprobarRevocacionDelCertificado, Codigo.ToString())
            Case -5
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorFormatoPKCS7Erroneo, Codigo.ToString())
            Case -6
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorCertificadoRevocado, Codigo.ToString())
            Case -101
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefTErrorInternoVerificandoElSelloDeTiempo, Codigo.ToString())
            Case -102
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefTErrorFirmaDeSelloInvalida, Codigo.ToString())
            Case -103
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ceftErrorCertificadoNovalidoONoEsDeConfianza, Codigo.ToString())
            Case -104
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ceftErrorNoHaSidoPosibleComprobarLaRevocacionDeCertificado, Codigo.ToString())
            Case -105
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ceftErrorFormatoPKCS7NoValido, Codigo.ToString())
            Case -106
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ceftErrorCertificadoRevocado, Codigo.ToString())
            Case Else
                CadResultado = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorEnElProcesoDeFirma, Codigo.ToString())
        End Select

        Return CadResultado
    End Function

    ''' <summary>
    ''' Sets the large-file flag when the file's length is at or above the configured threshold.
    ''' With a threshold of 10,000,000, a file of exactly 10,000,000 bytes counts as large. A blank
    ''' or missing path leaves the flag False.
    ''' </summary>
    Private Sub CalcularSiEsFicheroGranTamanio()
        Dim BytesFic As Long
        Dim UmbralBytesFic As Long

        _EsFicheroGranTamanio = False

        If Not Formato.ValorNulo(_PathFicheroAFirmar) AndAlso File.Exists(_PathFicheroAFirmar) Then

            UmbralBytesFic = MGeneral.Configuracion.eFirma.BytesFicheroGranTamanio

            BytesFic = FileLen(_PathFicheroAFirmar)
            If BytesFic >= UmbralBytesFic Then
                _EsFicheroGranTamanio = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears every output field before a new signing so that values from a previous call cannot
    ''' leak into this one. The large-file flag is recomputed separately.
    ''' </summary>
    Private Function Inicializa() As Boolean
        _Resultado = False
        _ContenidoB64 = String.Empty
        _HashB64 = String.Empty
        _FirmaB64 = String.Empty
        _TimeStampB64 = String.Empty
        _TimeHour = Date.MinValue
        _CodigoError = 0
        _DescripcionError = String.Empty
        _PathFicheroAFirmar = String.Empty

        Return True
    End Function

    Private Enum enumTipoFirma
        FirmarElContenido = 1
        FirmarElFichero = 2
    End Enum

    Private Enum enumTipoVerificacion
        Firma_Certificado_Revocacion = 1
        Firma_Certificado = 2
        Firma_Revocacion = 3
        Firma = 4
    End Enum

    ''' <summary>
    ''' Lets callers tell memory exhaustion and timestamp failures apart from other errors; the
    ''' details are in CodigoError and DescripcionError.
    ''' </summary>
    Public Enum enumResultadoFirma
        Ok
        ErrorSystemOutOfMemory
        ErrorAlSolicitarTimeStamp
        ErrorOtro
    End Enum

    ''' <summary>
    ''' Signs _ContenidoB64 or the file at _PathFicheroAFirmar, depending on TipoFirma. The signer
    ''' calls run in this order: content, SetSigner1, SetLDAPConf, Create2, then GetSignHash and
    ''' GetPKCS7. Each step's return code is stored in _CodigoError, and any code other than 1 ends
    ''' the method with a mapped description. Any exception becomes ErrorOtro with its message.
    ''' _Resultado is set only after the timestamp succeeds.
    ''' </summary>
    Private Function Firmar(pIssuer As String, pSerialNumber As String, TipoFirma As enumTipoFirma) As enumResultadoFirma
        Dim pSigner1 As com.corpme.Signer = Nothing
        Dim i As Integer
        Dim PortTimestamp As Integer
        Dim HostTimestamp As String
        Dim PolicyIdentifier As String
        Dim CadConexionLDAP As String
        Dim AlgoritmoFirma As String

        Firmar = enumResultadoFirma.ErrorOtro

        Try

            HostTimestamp = String.Empty
            PolicyIdentifier = ""

            ' Comprobacion del contenido a firmar.
            If TipoFirma = enumTipoFirma.FirmarElContenido AndAlso Len(_ContenidoB64) = 0 Then
                _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorContenidoAFirmarVacio)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If

            ' Comprobacion existencia del contenido a firmar.
            If TipoFirma = enumTipoFirma.FirmarElFichero AndAlso Not File.Exists(_PathFicheroAFirmar) Then
                _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorNoExiseElFicheroAFirmar, _PathFicheroAFirmar)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If

            ' Inicializamos el fichero de log. 
            EstablecerFicheroLog(False)

            ' Iniciamos la clase de Corpme que usaremos para obtener el HASH y la FIRMA del contenido
            pSigner1 = New com.corpme.Signer

            ' OBLIGATORIO SetContent 
            AlgoritmoFirma = ObtenerAlgoritmoFirma()
            If AlgoritmoFirma = String.Empty Then
                _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorConfiguracionParametrosCorpmeeFirma)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If

            If TipoFirma = enumTipoFirma.FirmarElContenido Then
                pSigner1.SetContent(_ContenidoB64)
            End If

            If TipoFirma = enumTipoFirma.FirmarElFichero Then
                pSigner1.SetContentPath(_PathFicheroAFirmar)
            End If

            ' OBLIGATORIO SetSigner1            
            i = pSigner1.SetSigner1(pIssuer, pSerialNumber, AlgoritmoFirma)
            _CodigoError = i

            If i <> 1 Then
                ' A -2 code alone is ambiguous; the log's last block decides whether it was an
                ' out-of-memory failure.
                If i = -2 AndAlso EsErrorFaltaDeMemoria() Then
                    _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorMemoriaInsuficienteParaLaFirma)
                    Firmar = enumResultadoFirma.ErrorSystemOutOfMemory
                    Exit Function
                End If

                _DescripcionError = DescripcioneRetornoCorpmeeFirma(i)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If

            ' OBLIGATORIO SetLDAPConf
            CadConexionLDAP = ObtenerConfiguracionLDAP()
            If CadConexionLDAP = String.Empty Then
                _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorConfiguracionParametrosCorpmeeFirma)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If

            ' The same LDAP configuration is reused later by the TimeStamp object.
            pSigner1.SetLDAPConf(CadConexionLDAP)

            ' OBLIGATORIO Create
            i = pSigner1.Create2(MGeneral.Configuracion.eFirma.FlagSignerCreate)
            _CodigoError = i

            If i <> 1 Then
                If i = -2 AndAlso EsErrorFaltaDeMemoria() Then
                    _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorMemoriaInsuficienteParaLaFirma)
                    Firmar = enumResultadoFirma.ErrorSystemOutOfMemory
                    Exit Function
                End If

                _DescripcionError = DescripcioneRetornoCorpmeeFirma(i)
                Firmar = enumResultadoFirma.ErrorOtro
                Exit Function
            End If


            ' Obtenemos el resumen del contenido a firmar. 
            ' Es este Hash lo que seguramente desees colocar en nuestro listado de tipos de datos del DTOG (FIRMA) .
            ' Obtenemos la firma PKCS7 del contenido. Incluye el certificado del firmante. 
            _HashB64 = pSigner1.GetSignHash(AlgoritmoFirma)
            _FirmaB64 = pSigner1.GetPKCS7()
            pSigner1 = Nothing


            If MGeneral.Configuracion.eFirma.SelladoTiempoConCorpmeeFirma Then

                Dim pTimeStamp As com.corpme.TimeStamp
                Dim TimeStampTime As String

                ' Creamos la clase que se comunica con el servidor de Sellado de tiempo.
                pTimeStamp = New com.corpme.TimeStamp

                ' La necesitará para comprobar el estado de revocación del certificado
                ' que "firmó" el sellado de tiempo. 
                pTimeStamp.SetLDAPConf(CadConexionLDAP)

                ' Obtenemos los datos del servidor de TimeStamp
                If Not ObtenerConfiguracionTimeStamp(HostTimestamp, PortTimestamp) Then
                    _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorConfiguracionParametrosCorpmeeFirma)
                    Firmar = enumResultadoFirma.ErrorOtro
                    Exit Function
                End If

                ' TimeStamp
                i = pTimeStamp.CreateTimeStamp3(HostTimestamp, PortTimestamp, PolicyIdentifier, HashB64, AlgoritmoFirma, 1)
                _CodigoError = i

                If i <> 1 Then
                    If i = -2 AndAlso EsErrorFaltaDeMemoria() Then
                        _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorMemoriaInsuficienteParaLaFirma)
                        Firmar = enumResultadoFirma.ErrorSystemOutOfMemory
                        Exit Function
                    End If

                    _DescripcionError = DescripcioneRetornoCorpmeeFirma(i)
                    Firmar = enumResultadoFirma.ErrorOtro
                    Exit Function
                End If

                ' Ya hemos obtenido el Timestamp. Recuperamos
                ' la versión codificada en base64. Puedes incluirlo junto 
                ' con tus actuaciones en el DTOG.
                _TimeStampB64 = pTimeStamp.GetTimeStamp()

                ' Además, se puede recuperar la fecha/hora dada el Timestamp la propia Corpme. 
                TimeStampTime = pTimeStamp.GetTime()

                ' Cambio a formato de fecha/hora. 
                _TimeHour = CDate(Mid(TimeStampTime, 7, 2) & "/" & Mid(TimeStampTime, 5, 2) & "/" & Mid(TimeStampTime, 1, 4) & " " & Mid(TimeStampTime, 9, 2) & ":" & Mid(TimeStampTime, 11, 2) & ":" & Mid(TimeStampTime, 13, 2))
                ' The parsed value has an unspecified kind, and ToLocalTime treats that as UTC, so
                ' the stored time is shifted to the local zone.
                _TimeHour = _TimeHour.ToLocalTime()

                pTimeStamp = Nothing

            Else

                Dim pStrTimeStampb64 As String = String.Empty

                ' Adquirir el sellado de tiempo del servicio 
                If Not SelladoTiempoConServicio(HashB64, pStrTimeStampb64) Then

                    Firmar = enumResultadoFirma.ErrorAlSolicitarTimeStamp
                    Exit Function

                End If

                _TimeStampB64 = pStrTimeStampb64

            End If

            _Resultado = True
            Firmar = enumResultadoFirma.Ok

        Catch ex As Exception
            _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorEnElProcesoDeFirma, ex.Message)
            Firmar = enumResultadoFirma.ErrorOtro
            Exit Function
        Finally
            pSigner1 = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Requests a timestamp token for the hash from the service through cComunicaciones, using the
    ''' current procedure's message certificate and identifier. It then reads the token's time with
    ''' the Verifier. On failure it records -1000 and the service's error text. Exceptions are not
    ''' caught here and reach Firmar's handler.
    ''' </summary>
    Private Function SelladoTiempoConServicio(Hashb64 As String, ByRef TimeStampToken As String) As Boolean

        Dim pVerifier As com.corpme.Verifier
        Dim pComunicaciones As cComunicaciones

        Dim TimeHourServicioFirma As String

        pVerifier = New com.corpme.Verifier
        TimeStampToken = String.Empty
        pComunicaciones = New cComunicaciones(MGeneral.Tramite.CertificadoMensaje.Certificate2)

        Dim result = pComunicaciones.SelladoDeTiempo(MGeneral.Tramite.Id_Tramite, Hashb64, MGeneral.Configuracion.eFirma.AlgoritmoFirma, TimeStampToken)

        If result = False Then
            _CodigoError = -1000
            _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlSolicitarTimeStamp) & ": " & pComunicaciones.DescripcionError
            Return False
        End If

        pVerifier.SetTimeStamp(TimeStampToken)
        TimeHourServicioFirma = pVerifier.GetTime()

        ' Uses the same year-month-day-time digit layout and UTC-to-local conversion as the
        ' TimeStamp branch in Firmar.
        _TimeHour = CDate(Mid(TimeHourServicioFirma, 7, 2) & "/" & Mid(TimeHourServicioFirma, 5, 2) & "/" & Mid(TimeHourServicioFirma, 1, 4) & " " & Mid(TimeHourServicioFirma, 9, 2) & ":" & Mid(TimeHourServicioFirma, 11, 2) & ":" & Mid(TimeHourServicioFirma, 13, 2))
        _TimeHour = _TimeHour.ToLocalTime()

        Return True

    End Function

    ''' <summary>
    ''' Looks for the out-of-memory exception text in the last block of the signer log. Any read
    ''' failure returns False, so the caller falls back to the ordinary code description.
    ''' </summary>
    Private Function EsErrorFaltaDeMemoria() As Boolean

        Dim BloqueLogFirma As String

        Try

            ' El mantenimiento del fichero lo realiza el técnico de Corpme en la transferencia del software. 
            ' OUT OF MEMORY: to perform a full verification it's necesary to allocate about 120mb of ram.
            ' System.OutOfMemoryException.

            BloqueLogFirma = Ficheros.LeeUltimoBloqueLog(PathFicheroLog(), kTextoInicioBloqueLog, kLongitudMaximaBloqueLog, kNombreCodificacionLong)
            If BloqueLogFirma.LastIndexOf(kTextoLogOutOfMemory) >= 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region ' Funciones Privadas

#Region " Funciones Públicas "

    ''' <summary>
    ''' Resets the signer log configuration; errors are ignored so that callers go on whether or not
    ''' the reset worked.
    ''' </summary>
    Public Sub InicializarFicheroLog()

        Try
            EstablecerFicheroLog(True)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Entry point for signing a file: resets the outputs, checks that the file exists, and picks
    ''' in-memory or path-based signing by size. The Finally block copies the final
    ''' _DescripcionError into CadError on every return, including the early ones, so CadError is
    ''' empty after a success and holds the localized message after a failure, replacing the raw
    ''' Base64 error text.
    ''' </summary>
    Public Function FirmarFichero(pIssuer As String, pSerialNumber As String, PathFicheroAFirmar As String, ByRef CadError As String) As enumResultadoFirma

        Try
            CadError = String.Empty
            Inicializa()

            ' Comprobacion existencia del contenido a firmar.
            If Not File.Exists(PathFicheroAFirmar) Then
                _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorNoExiseElFicheroAFirmar, PathFicheroAFirmar)
                Return enumResultadoFirma.ErrorOtro
            End If

            _PathFicheroAFirmar = PathFicheroAFirmar

            CalcularSiEsFicheroGranTamanio()

            If Not _EsFicheroGranTamanio Then

                ' CONTENIDO A FIRMAR de pequeño TAMAÑO
                ' Si corpmeeFirma, puede soportar un tamaño superior (100MB) no se debe poner límite con la propiedad GeneralConfiguracion.eFirma.BytesFicheroGranTamanio
                '  para poder firmar por completo en Memoria.

                If Not FicheroBinarioABase64(PathFicheroAFirmar, _ContenidoB64, CadError) Then
                    _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.ErrorAlConvertirFicheroABase64, CadError)
                    Return enumResultadoFirma.ErrorOtro
                End If

                Return Firmar(pIssuer, pSerialNumber, enumTipoFirma.FirmarElContenido)

            Else

                ' CONTENIDO A FIRMAR de GRAN TAMAÑO 
                Return Firmar(pIssuer, pSerialNumber, enumTipoFirma.FirmarElFichero)

            End If

        Catch ex As Exception
            _DescripcionError = MGeneral.Idioma.ObtenerMensaje(cIdioma.enumMensajes.cefErrorEnElProcesoDeFirma, ex.Message)
            Return enumResultadoFirma.ErrorOtro
        Finally
            CadError = _DescripcionError
        End Try

    End Function

#End Region ' Funciones Públicas

End Class
End Namespace
