' Works out the folders the questionnaire code reads and writes: the sample working folder under
' the shared documents folder, the per-exercise data folder of each questionnaire type, and the
' configuration, help and metadata folders beside the running assembly. Data folders join a base
' working directory, which ConfiguradorAppCuestionarios gives for a type and exercise, with a CBA_
' or CBT_ subfolder named after the exercise. An empty base throws an exception that names the
' application settings file to correct. Metadata folders can be redirected through appSettings
' keys, and the class keeps no state between calls.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Reflection
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Constantes
Imports System.Configuration
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones

Public NotInheritable Class DirectoriosCuestionarios

    Public Sub New()
    End Sub

    Private Const kCSIDL_COMMON_DOCUMENTS As Integer = 46
    Private Declare Function SHELL32_GetFolderPath _
                             Lib "shell32.dll" Alias "SHGetFolderPathA" _
                             (ByVal hwndOwner As Integer, _
                             ByVal nFolder As Integer, _
                             ByVal hToken As Integer, _
                             ByVal dwFlags As Integer, _
                             ByVal lpszPath As String) As Integer


    ''' <summary>
    ''' Returns the Emisor Ejemplo folder under the shared documents folder. If that lookup throws,
    ''' the drive letter of the current directory is used as the root instead.
    ''' </summary>
    Public Shared Function DirectorioTrabajoSeleccionado(ByVal tipoCuest As enumTipoCuestionario) As String
        EjercicioActualCuestionario(tipoCuest)

        Dim sPath As String
        Try
            sPath = GetSpecialFolderPath(kCSIDL_COMMON_DOCUMENTS)
        Catch ex As Exception
            sPath = (My.Computer.FileSystem.CurrentDirectory(0)).ToString & ":\Emisor Ejemplo"
        End Try

        sPath = Path.Combine(sPath, "Emisor Ejemplo")

        Return sPath

    End Function

    ''' <summary>
    ''' Unlike the default version below, this reads the base directory stored in the application
    ''' settings for the type's current exercise, and throws if none is set.
    ''' </summary>
    Public Shared Function DirectorioTrabajoBaseSeleccionado(ByVal tipoCuest As enumTipoCuestionario) As String
        Dim ejercicio = EjercicioActualCuestionario(tipoCuest)

        Dim directorio = ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(tipoCuest, ejercicio)
        If String.IsNullOrEmpty(directorio) Then
            Throw New Exception(String.Format(My.Resources.Missatges.DirectorioTrabajoNoIndicado, ConfiguradorAppCuestionarios.DameRutaFicheroAppConfiguracion(tipoCuest, ejercicio)))
        End If
        Return directorio
    End Function
    ''' <summary>
    ''' Builds the same path as DirectorioTrabajoSeleccionado, without reading any stored setting.
    ''' </summary>
    Public Shared Function DirectorioTrabajoBaseDefecto(ByVal tipoCuest As enumTipoCuestionario) As String
        EjercicioActualCuestionario(tipoCuest)

        Dim sPath As String
        Try
            sPath = GetSpecialFolderPath(kCSIDL_COMMON_DOCUMENTS)
        Catch ex As Exception
            sPath = (My.Computer.FileSystem.CurrentDirectory(0)).ToString & ":\Emisor Ejemplo"
        End Try

        sPath = Path.Combine(sPath, "Emisor Ejemplo")

        Return sPath
    End Function

    Public Shared ReadOnly Property DatosCuestionarioElectronico(ByVal tipoCuest As enumTipoCuestionario) As String
        Get
            ' The current exercise of the type selects both the stored base directory and the
            ' subfolder name. For base D:\Trabajo, type CBT and exercise 7, the result is
            ' D:\Trabajo\CBT_7.
            Dim ejercicio = EjercicioActualCuestionario(tipoCuest)
            Return DirectorioDatosCuestionarioElectronico(tipoCuest, ejercicio)
        End Get
    End Property

    Public Shared Function DatosCuestionarioElectronicoEjercicio(ByVal tipoCuest As enumTipoCuestionario, ByVal ejercicioPublicacion As Integer) As String
        ' When the app-dirs file for this exercise exists, it takes precedence. Its first APP_DIRS
        ' row must exist and have a PATH_TRABAJO, and the result is that path plus Cuestionarios
        ' and the next exercise number, so exercise 10 gives ...\Cuestionarios\11.
        If File.Exists(ConfiguradorAppDirs.RutaFichero(ejercicioPublicacion)) Then
            Dim filaAppDirs As DSTConfigAppDirs.APP_DIRSRow = DirectCast(ConfiguradorAppDirs.DameConfiguracion(ejercicioPublicacion).APP_DIRS.Rows(0), DSTConfigAppDirs.APP_DIRSRow)
            If filaAppDirs.PATH_TRABAJO = String.Empty Then
                Throw New Exception(String.Format(My.Resources.Missatges.NodoVacio, "PathTrabajo", ConfiguradorAppDirs.RutaFichero(ejercicioPublicacion)))
            End If
            Return Path.Combine(filaAppDirs.PATH_TRABAJO, "Cuestionarios\" & (ejercicioPublicacion + 1).ToString)
        End If

        Dim directorioBase As String
        Dim digito As Integer
        ' Without that file, the data exercise is the publication exercise plus one for CBA and
        ' plus two for any other type. Publication 10 of CBT therefore resolves to the CBT_12
        ' folder under the base directory stored for exercise 12.
        If tipoCuest = enumTipoCuestionario.CBA Then
            digito = ejercicioPublicacion + 1
        Else
            digito = ejercicioPublicacion + 2
        End If

        directorioBase = DirectorioDatosCuestionarioElectronico(tipoCuest, digito)

        If String.IsNullOrEmpty(directorioBase) Then
            Throw New Exception(String.Format(My.Resources.Missatges.DirectorioTrabajoNoIndicado, ConfiguradorAppCuestionarios.DameRutaFicheroAppConfiguracion(tipoCuest, digito)))
        End If

        Return directorioBase
    End Function

    Public Shared ReadOnly Property Configuracion() As String
        Get
            Return Path.Combine(DirectorioEjecucion, "Configuracion")
        End Get
    End Property

    Public Shared ReadOnly Property Ayuda() As String
        Get
            Return Path.Combine(DirectorioEjecucion, "Ayuda")
        End Get
    End Property

    ''' <summary>
    ''' Maps the quarterly flag to 3 and every other case to 1.
    ''' </summary>
    Public Shared Function DigitoAplicacion(ByVal esTrimestral As Boolean) As Integer
        If esTrimestral Then
            Return 3
        Else
            Return 1
        End If
    End Function

    Private Shared Function DirectorioDatosCuestionarioElectronico(ByVal tipoCuest As enumTipoCuestionario, ByVal ejercicio As Integer) As String
        Dim directorioBase As String
        directorioBase = ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(tipoCuest, ejercicio)
        If String.IsNullOrEmpty(directorioBase) Then
            Throw New Exception(String.Format(My.Resources.Missatges.DirectorioTrabajoNoIndicado, ConfiguradorAppCuestionarios.DameRutaFicheroAppConfiguracion(tipoCuest, ejercicio)))
        End If

        Return Path.Combine(directorioBase, SubdirectorioCuestionarioElectronico(tipoCuest, ejercicio))
    End Function

    Private Shared Function SubdirectorioCuestionarioElectronico(ByVal tipoCuest As enumTipoCuestionario, ByVal ejercicio As Integer) As String
        Dim sufijo As String

        ' Any type other than CBA takes the CBT_ branch.
        If tipoCuest = enumTipoCuestionario.CBA Then
            sufijo = "CBA_"
        Else
            sufijo = "CBT_"
        End If

        Return sufijo + ejercicio.ToString
    End Function

    Shared ReadOnly Property DirectorioEjecucion() As String
        Get
            ' GetExecutingAssembly is the assembly holding this class, so these folders follow
            ' this library's location rather than that of the program that loads it.
            Return Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
        End Get
    End Property

    Shared ReadOnly Property MetadatosCuestionarios() As String
        Get
            Dim strCarpeta = ConfigurationManager.AppSettings("PathMetadatosCuestionarios")
            ' Only a missing key falls back to the default; a key that is present with an empty
            ' value is returned as it is.
            If strCarpeta IsNot Nothing Then Return strCarpeta
            Return Path.Combine(DirectorioEjecucion, "Metadatos\Cuestionarios")
        End Get
    End Property
    ''' <summary>
    ''' Ruta a los metadatos de CNAE25, si existe la seccion AppSettings con PathMetadatosCNAE25, toma la ruta de ahi, si no la crea en el path
    ''' de la aplicacion.
    ''' </summary>
    ''' <value>The metadatos CNAE25.</value>
    Shared ReadOnly Property MetadatosCNAE25() As String
        Get
            Dim strCarpeta = ConfigurationManager.AppSettings("PathMetadatosCNAE25")
            If strCarpeta IsNot Nothing Then Return strCarpeta
            Return Path.Combine(DirectorioEjecucion, "Metadatos\CNAE25")
        End Get
    End Property
    ''' <summary>
    ''' Ruta a los metadatos de XBRL, si existe la seccion AppSettings con PathMetadatosXBRL, toma la ruta de ahi, si no la crea en el path
    ''' de la aplicacion.
    ''' </summary>
    ''' <value>The metadatos XBRL.</value>
    Shared ReadOnly Property MetadatosXBRL() As String
        Get
            Dim strCarpeta = ConfigurationManager.AppSettings("PathMetadatosXBRL")
            If strCarpeta IsNot Nothing Then Return strCarpeta
            Return Path.Combine(DirectorioEjecucion, "Metadatos\XBRL")
        End Get
    End Property

    Private Shared Function GetSpecialFolderPath(ByVal aSpecialFolder As Integer) As String
        ' The CSIDL values used here are those of Environment.SpecialFolder (46 is
        ' CommonDocuments). Where the system has no such folder (as under Mono), the user's documents
        ' folder is used, so the working folder offered is an absolute path.
        Dim ruta As String = Environment.GetFolderPath(CType(aSpecialFolder, Environment.SpecialFolder))
        If ruta = String.Empty Then ruta = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Return ruta
    End Function

End Class
