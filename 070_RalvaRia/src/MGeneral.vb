''' <summary>
''' Holds state that the whole program shares: the language, configuration and procedure objects, a
''' form-return flag and an optional log. CargaGlobales must run before any code reads Idioma,
''' Tramite or Configuracion. It creates all three objects and then loads the configuration,
''' reporting a failure through caderror. EstablecerCultura sets Spanish formatting with explicit
''' separators on the current thread. Logging stays off until ActivarLog creates the log.
''' </summary>
Module MGeneral

    Public Const kgNombreAplicacion As String = "CORPMEeEF"
    Public Const KUrlRegistradores As String = "http://www.portal.example"

    ''' <summary>
    ''' 30 * 1000 = 30000 milliseconds, so a tooltip stays up for 30 seconds.
    ''' </summary>
    Public Const kMilisegundosDuracionToolTip As Integer = 30 * 1000

    ''' <summary>
    ''' Any form can set Retorno here, and any caller can read it afterwards.
    ''' </summary>
    Public RetornoFormulario As sRetornoFormularios

    Public Idioma As cIdioma
    Public Configuracion As cConfiguracion
    Public Tramite As cTramite

    'Log de la aplicación
    Private vLog As cLog = Nothing

    Structure sRetornoFormularios
        Dim Retorno As Boolean
    End Structure

    ''' <summary>
    ''' LLama a las funciones que se necesitan cargar al principio
    ''' </summary>
    ''' <param name="caderror"></param>
    ''' <returns></returns>
    Public Function CargaGlobales(ByRef caderror As String) As Boolean

        CargaGlobales = False

        'Inicializamos las variables que contienen a las clases
        Idioma = New cIdioma("es")
        Tramite = New cTramite()
        Configuracion = New cConfiguracion()

        'Leemos los datos de configuración
        If Not Configuracion.CargaConfiguracion(caderror) Then
            CargaGlobales = False
            Exit Function
        End If

        CargaGlobales = True


    End Function

    Public Function NO_UTILIZADA_EstablecerCultura() As Boolean

        Try

            Dim NewCultura As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("es-ES")
            NewCultura.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
            NewCultura.DateTimeFormat.DateSeparator = "/"
            NewCultura.NumberFormat.NumberGroupSeparator = "."
            NewCultura.NumberFormat.NumberDecimalSeparator = ","


            System.Threading.Thread.CurrentThread.CurrentCulture = NewCultura
            System.Threading.Thread.CurrentThread.CurrentUICulture = NewCultura


            NO_UTILIZADA_EstablecerCultura = True


        Catch ex As Exception
            NO_UTILIZADA_EstablecerCultura = False
        End Try


    End Function


    ''' <summary>
    ''' Para establecer la cultura que debemos tener siempre
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EstablecerCultura() As Boolean

        Try

            Dim NewCultura As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("es-ES")
            NewCultura.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
            NewCultura.DateTimeFormat.DateSeparator = "/"
            NewCultura.NumberFormat.NumberGroupSeparator = "."
            ' With these separators, 1234.5 prints as "1.234,5".
            NewCultura.NumberFormat.NumberDecimalSeparator = ","


            ' Only the calling thread changes, and both the formatting culture and the UI culture
            ' are replaced.
            System.Threading.Thread.CurrentThread.CurrentCulture = NewCultura
            System.Threading.Thread.CurrentThread.CurrentUICulture = NewCultura


            EstablecerCultura = True


        Catch ex As Exception
            ' The user sees the error in a message box before the function returns False.
            MsgBox(ex.Message)
            EstablecerCultura = False
        End Try


    End Function

    Public Sub MostrarCultura(ByVal TextoLlamada As String)

    End Sub

    Public Sub ActivarLog(ByVal Directorio As String)

        ' An empty directory leaves logging off without raising an error.
        If Util.Formato.ValorNulo(Directorio) Then Return

        ' A directory that doesn't exist also leaves logging off, because no directory is created.
        If System.IO.Directory.Exists(Directorio) Then

            Dim FicheroLog As String


            FicheroLog = System.IO.Path.Combine(Directorio, "Desarrollo.LOG")
            vLog = New cLog(FicheroLog)
            ' Stamps the log with the executing assembly's version.
            vLog.EstablecerVersion(System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.ToString())

        End If

    End Sub

    Public Sub Log(ByVal NivelLog As cLog.enumNivelLog, ByVal Texto As String)
        Try
            ' Until ActivarLog succeeds, calls to Log do nothing, and any logging exception is
            ' swallowed.
            If vLog Is Nothing Then Return

            vLog.Log(NivelLog, Texto, "")

        Catch ex As Exception

        End Try
    End Sub

    Public Sub LogExcepcion(ByVal ex As Exception)
        Try
            If vLog Is Nothing Then Return
            vLog.LogExcepcion(ex, "", "")

        Catch exc As Exception

        End Try

    End Sub

End Module
