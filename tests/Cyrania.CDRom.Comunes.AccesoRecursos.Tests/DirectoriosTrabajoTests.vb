Imports System.IO
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Xunit

Public Class DirectoriosTrabajoTests

    <Fact>
    Public Sub DirectorioDeTrabajoYConfiguracionDeEmpresaSeGuardanYSeRecuperan()
        ' A unique root for every file the test writes; the Finally block deletes it.
        Dim tmp As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' Bajo Mono, LocalApplicationData sale de XDG_DATA_HOME.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(tmp, "local"))
        Try
            Dim dirA As String = Path.Combine(tmp, "A")
            Dim dirB As String = Path.Combine(tmp, "B")

            ' Como clsDirectorioTrabajo.GuardarConfiguracionApp: la lista con el actual marcado.
            Dim dsApp As New DSTConfigAppCuestionarios
            ' Two working folders, A then B, with only B marked as current.
            For Each dirTrabajo As String In {dirA, dirB}
                Dim dr As DSTConfigAppCuestionarios.Directorios_trabajoRow = dsApp.Directorios_trabajo.NewDirectorios_trabajoRow
                dr.Directorio = dirTrabajo
                dr.EsActual = (dirTrabajo = dirB)
                dsApp.Directorios_trabajo.AddDirectorios_trabajoRow(dr)
            Next
            ' Saves the list as the CBA application configuration under the redirected data
            ' folder.
            ConfiguradorAppCuestionarios.GuardaAppConfiguracionActual(dsApp, enumTipoCuestionario.CBA)

            Assert.True(File.Exists(ConfiguradorAppCuestionarios.DameRutaFicheroAppConfiguracionActual(enumTipoCuestionario.CBA)))
            ' Every saved folder comes back, in saved order, not just the current one.
            Assert.Equal(New List(Of String) From {dirA, dirB}, ConfiguradorAppCuestionarios.DameDirectoriosTrabajoBase(enumTipoCuestionario.CBA))
            Assert.Equal(dirB, DirectoriosCuestionarios.DirectorioTrabajoBaseSeleccionado(enumTipoCuestionario.CBA))
            Dim dirCuestionario As String = DirectoriosCuestionarios.DatosCuestionarioElectronico(enumTipoCuestionario.CBA)
            ' The questionnaire folder is the selected base plus CBA_ and the current CBA
            ' exercise, 2025.
            Assert.Equal(Path.Combine(dirB, "CBA_2025"), dirCuestionario)
            ' El trimestral no tiene directorio elegido: el error cita su fichero.
            Dim ex As Exception = Assert.Throws(Of Exception)(Function() DirectoriosCuestionarios.DirectorioTrabajoBaseSeleccionado(enumTipoCuestionario.CBT))
            ' The trimestral exercise is 2026, so its missing choice is reported with CBT_2026.
            Assert.Contains("CBT_2026", ex.Message)

            ' Configuración de la empresa en CBAIni.XML del directorio elegido.
            Directory.CreateDirectory(dirCuestionario)
            Dim configurador As New ConfiguradorCuestionarios
            ' Before any save, reading the company configuration throws because CBAIni.XML does
            ' not exist yet.
            Assert.Throws(Of Exception)(Function() configurador.DameConfiguracionActual(enumTipoCuestionario.CBA))
            Dim dsConfig As New DSTConfigCuestionarios
            ' One company row: CIF, code 4321, subtype N and two numeric fields.
            dsConfig.DATOS_EMPRESA.AddDATOS_EMPRESARow("B12345674", "4321", "N", 1, 0)
            configurador.GuardaConfiguracionActual(dsConfig, enumTipoCuestionario.CBA)

            Assert.True(File.Exists(Path.Combine(dirCuestionario, "CBAIni.XML")))
            Dim fila As DSTConfigCuestionarios.DATOS_EMPRESARow = configurador.DameConfiguracionActual(enumTipoCuestionario.CBA).DATOS_EMPRESA.FindByCIF("B12345674")
            Assert.Equal("4321", fila.CODIGO)
            Assert.Equal("N", fila.SUBTIPO_CUESTIONARIO)
            ' Unchanged means the loaded row carries no pending changes.
            Assert.Equal(DataRowState.Unchanged, fila.RowState)
            ' La del año anterior (clsConfigurador.DameConfiguracionAnterior) sale de la lista de CBA_2024.
            ex = Assert.Throws(Of Exception)(Function() configurador.DameConfiguracion(enumTipoCuestionario.CBA, 2023))
            ' Asking for exercise 2023 looks in the CBA_2024 list, one year later; nothing was
            ' saved there, so it throws.
            Assert.Contains("CBA_2024", ex.Message)
        Finally
            ' Clearing the variable restores the default data folder for later tests.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
            If Directory.Exists(tmp) Then Directory.Delete(tmp, True)
        End Try
    End Sub

End Class
