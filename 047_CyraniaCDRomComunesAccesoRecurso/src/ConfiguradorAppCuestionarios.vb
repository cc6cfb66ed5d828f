' Keeps per-questionnaire settings in a "Configuracion.xml" under the user's local application
' data, in a folder named after the questionnaire type and exercise number. The readers and the
' writer all build that file's path through DameRutaFicheroAppConfiguracion and DameRutaLocal, so
' they always agree on the location. The parameterless variants take the exercise number from
' Constantes.EjercicioActualCuestionario. A missing or unreadable file makes the readers return
' empty results rather than raise an error.
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Comunes.Utils

Public Class ConfiguradorAppCuestionarios

    Public Shared Function DameDirectoriosTrabajoBase(tipoCuestionario As enumTipoCuestionario) As List(Of String)
        Dim rutaFichero As String
        Dim directorios As New List(Of String)
        ' The list lists every working directory, whether or not it is marked as current.
        Dim ejercicio As Integer = Constantes.EjercicioActualCuestionario(tipoCuestionario)

        rutaFichero = DameRutaFicheroAppConfiguracion(tipoCuestionario, ejercicio)

        ' Lee la configuración generada, como la "Actual"
        Dim dsConfigAppCuestionario As New DSTConfigAppCuestionarios
        ' A missing file gives an empty list, and any read error is swallowed, so callers cannot
        ' tell an absent file from a broken one.
        If System.IO.File.Exists(rutaFichero) Then
            Try
                dsConfigAppCuestionario.ReadXml(rutaFichero)
                For Each dirTrabajo As DSTConfigAppCuestionarios.Directorios_trabajoRow In dsConfigAppCuestionario.Directorios_trabajo
                    directorios.Add(dirTrabajo.Directorio)
                Next
            Catch
            End Try
        End If

        Return directorios

    End Function

    Public Shared Function DameDirectorioTrabajoBaseSeleccionado(tipoCuestionario As enumTipoCuestionario) As String
        Dim ejercicio As Integer = Constantes.EjercicioActualCuestionario(tipoCuestionario)
        Return DameDirectorioTrabajoBaseSeleccionado(tipoCuestionario, ejercicio)
    End Function

    Public Shared Function DameDirectorioTrabajoBaseSeleccionado(tipoCuestionario As enumTipoCuestionario, ejercicio As Integer) As String
        Dim directorio As String = ""
        Dim rutaFichero As String

        rutaFichero = DameRutaFicheroAppConfiguracion(tipoCuestionario, ejercicio)

        ' Lee la configuración generada, como la "Actual"
        Dim dsConfigAppCuestionario As New DSTConfigAppCuestionarios
        If System.IO.File.Exists(rutaFichero) Then
            Try
                dsConfigAppCuestionario.ReadXml(rutaFichero)
                For Each dirTrabajo As DSTConfigAppCuestionarios.Directorios_trabajoRow In dsConfigAppCuestionario.Directorios_trabajo
                    ' No Exit For follows, so when several rows have EsActual set, the last one
                    ' wins; if none does, the empty string is returned.
                    If dirTrabajo.EsActual Then directorio = dirTrabajo.Directorio
                Next
            Catch
            End Try
        End If

        Return directorio

    End Function

    Public Shared Sub GuardaAppConfiguracionActual(ds As DSTConfigAppCuestionarios, tipoCuestionario As enumTipoCuestionario)

        Dim rutaFichero As String
        rutaFichero = DameRutaFicheroAppConfiguracionActual(tipoCuestionario)
        ' Creates the folder tree first, since WriteXml does not create missing directories.
        Dim dirPadre = IO.Path.GetDirectoryName(rutaFichero)
        If Not IO.Directory.Exists(dirPadre) Then
            IO.Directory.CreateDirectory(dirPadre)
        End If
        ' Any attribute other than Normal, such as ReadOnly, is reset so that WriteXml can
        ' overwrite the existing file.
        If IO.File.Exists(rutaFichero) AndAlso
            IO.File.GetAttributes(rutaFichero) <> IO.FileAttributes.Normal Then
            IO.File.SetAttributes(rutaFichero, IO.FileAttributes.Normal)
        End If

        ds.WriteXml(rutaFichero)
    End Sub

    Public Shared Function DameRutaFicheroAppConfiguracionActual(tipoCuestionario As enumTipoCuestionario) As String
        Dim ejercicio As Integer = Constantes.EjercicioActualCuestionario(tipoCuestionario)
        Return DameRutaFicheroAppConfiguracion(tipoCuestionario, ejercicio)
    End Function

    Public Shared Function DameRutaFicheroAppConfiguracion(tipoCuestionario As enumTipoCuestionario, ejercicio As Integer) As String
        ' With type CBA and exercise 12, this gives
        ' LocalApplicationData\Entidad_Emisora\CBA_12\Configuracion.xml.
        Return IO.Path.Combine(DameRutaLocal(tipoCuestionario, ejercicio), "Configuracion.xml")
    End Function

    Public Shared Function DameRutaTmpEnvio(tipoCuestionario As enumTipoCuestionario, ejercicio As Integer, cif As String) As String
        ' This sits in a "tmpEnvio" subfolder of the same exercise folder, one folder per cif.
        Return IO.Path.Combine(IO.Path.Combine(DameRutaLocal(tipoCuestionario, ejercicio), "tmpEnvio"), cif)
    End Function

    Private Shared Function DameRutaLocal(tipoCuestionario As enumTipoCuestionario, ejercicio As Integer) As String
        Dim ruta As String
        Dim tipoCuestionarioTxt As String = ""

        ruta = IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "Entidad_Emisora")
        ' Types other than CBA and CBT leave the text empty, so the folder name becomes just "_"
        ' plus the exercise, for example "_12".
        Select Case tipoCuestionario
            Case enumTipoCuestionario.CBA
                tipoCuestionarioTxt = "CBA"
            Case enumTipoCuestionario.CBT
                tipoCuestionarioTxt = "CBT"
        End Select

        ruta = IO.Path.Combine(ruta, tipoCuestionarioTxt & "_" & ejercicio.ToString())

        Return ruta
    End Function
End Class
