Imports System.IO
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Prepara, en una carpeta temporal, lo que la aplicación deja antes de abrir un cuestionario: el directorio
' de trabajo elegido (clsDirectorioTrabajo), el fichero de empresas y los datos globales (MyApplication).
Public Class Entorno
    Implements IDisposable

    ''' <summary>
    ''' A fixed CIF and access code that every test uses as the company identity, and that
    ''' GeneraFicheros and ids are built from.
    ''' </summary>
    Public Const Cif As String = "B12345674"
    Public Const Codigo As String = "4321"
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "cuest" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Setting conEmpresa to False skips creating the company, so the globals stay as
    ''' InicializarDatosGlobales leaves them.
    ''' </summary>
    Public Sub New(ByVal tipo As enumTipoCuestionario, Optional ByVal conEmpresa As Boolean = True)
        ' Bajo Mono, LocalApplicationData sale de XDG_DATA_HOME.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Carpeta, "local"))
        ' Both questionnaire types get an application configuration that marks the same working
        ' folder as current. Each also gets its data folder and an empty questionnaire
        ' configuration, whatever type the test asks for.
        For Each t In {enumTipoCuestionario.CBA, enumTipoCuestionario.CBT}
            Dim dsApp As New DSTConfigAppCuestionarios
            Dim dr = dsApp.Directorios_trabajo.NewDirectorios_trabajoRow()
            dr.Directorio = Path.Combine(Carpeta, "trabajo")
            dr.EsActual = True
            dsApp.Directorios_trabajo.AddDirectorios_trabajoRow(dr)
            ConfiguradorAppCuestionarios.GuardaAppConfiguracionActual(dsApp, t)
            Directory.CreateDirectory(DirectoriosCuestionarios.DatosCuestionarioElectronico(t))
            clsConfigurador.GuardaConfiguracion(t, New DSTConfigCuestionarios)
        Next
        ' The globals are set before InicializarDatosGlobales, which works from them. CBA uses
        ' quarter 0 with the Normal subtype, and CBT uses quarter 1 with the Transportistas
        ' subtype.
        clsDatosGlobales.PlanContable = 2007
        clsDatosGlobales.TipoCuestionario = tipo
        clsDatosGlobales.SubTipoCuestionario = If(tipo = enumTipoCuestionario.CBA, enumSubTipoCuestionario.Normal, enumSubTipoCuestionario.Transportistas)
        clsDatosGlobales.Ejercicio = Constantes.EjercicioActualCuestionario(tipo)
        clsDatosGlobales.Trimestre = If(tipo = enumTipoCuestionario.CBA, 0, 1)
        clsDatosGlobales.InicializarDatosGlobales()
        If conEmpresa Then
            clsConfigurador.CreaEmpresa(tipo, Cif, Codigo)
            clsDatosGlobales.CifEmpresa = Cif
            clsDatosGlobales.CodigoAcceso = Codigo
            ' The data path for the current id is created only once the CIF and code are set,
            ' because IdCuest is built from those globals.
            clsComunesAlviLia.CrearRutaDatos(clsDatosGlobales.IdCuest)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Loaded questionnaires are released only when a company was set, and before their folder
        ' is deleted.
        If clsDatosGlobales.CifEmpresa <> "SinCIF" Then clsCuestionario.DescargaCuestionariosEmpresa(clsDatosGlobales.CifEmpresa)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        ' A failed delete is ignored, so a locked file cannot hide the outcome of the test.
        Try
            Directory.Delete(Carpeta, True)
        Catch
        End Try
    End Sub
End Class
