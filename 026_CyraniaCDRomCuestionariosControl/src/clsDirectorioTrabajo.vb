' Makes sure the questionnaire application has a usable working directory before work begins.
' ComprobarDirectorioTrabajo checks three things in turn: the application configuration file
' exists, a base working directory is selected, and the questionnaire configuration loads. If any
' check fails, it opens the selection dialog with the failed state. ModificarDirectorioTrabajo
' opens the same dialog without any checks. In both paths, accepting the dialog saves the
' directory list first and then creates the questionnaire directory and configuration, so creation
' runs against the newly stored selection.
Imports System.IO
Imports Galvelor.GARRATRA.Controles.GestorMensajes
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.AccesoRecursos

Public Class clsDirectorioTrabajo

       ''' <summary>
       ''' Describes the state passed to the selection dialog. Correcto means no dialog is shown,
       ''' and ModificacionDirectorio is passed only by ModificarDirectorioTrabajo.
       ''' </summary>
       Public Enum eEstadoDirectorioTrabajo
           FicheroConfigAppNoCreado
           RutaBaseTrabajoNoDefinida
           FicheroConfigCuestionarioNoLocalizado
           ModificacionDirectorio
           Correcto
       End Enum

       ''' <summary>
       ''' Returns True at once when every check passes. Otherwise it returns True only if the user
       ''' accepts the dialog and both saving and creation succeed; cancelling returns False.
       ''' </summary>
       Public Shared Function ComprobarDirectorioTrabajo() As Boolean
           Dim dirTrabajoBase As String = String.Empty
           ' Stays Nothing when the application configuration file is missing, so in that state
           ' the dialog receives Nothing as its list.
           Dim listaDirectoriosTrabajo As List(Of String) = Nothing
           Dim estado As eEstadoDirectorioTrabajo = eEstadoDirectorioTrabajo.Correcto
           If Not File.Exists(ConfiguradorAppCuestionarios.DameRutaFicheroAppConfiguracionActual(clsDatosGlobales.TipoCuestionario)) Then
               'el fichero de configuración de la aplicación no está creado
               estado = eEstadoDirectorioTrabajo.FicheroConfigAppNoCreado
           Else
               'se ha detectado ele fichero de configuración
               listaDirectoriosTrabajo = ConfiguradorAppCuestionarios.DameDirectoriosTrabajoBase(clsDatosGlobales.TipoCuestionario)
               dirTrabajoBase = ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(clsDatosGlobales.TipoCuestionario)
               ' Each check runs only if the earlier ones passed, so estado always reports the
               ' first failure found.
               If String.IsNullOrEmpty(dirTrabajoBase) Then
                   'la ruta base para el directorio de trabajo no está definida
                   estado = eEstadoDirectorioTrabajo.RutaBaseTrabajoNoDefinida
               ElseIf Not TieneConfiguracionCuestionario() Then
                   'el fichero de configuración del cuestionario no está en la ruta base
                   estado = eEstadoDirectorioTrabajo.FicheroConfigCuestionarioNoLocalizado
               End If
           End If
           'si el estado es correcto no hay que hacer nada, todo está correctamente creado
           If estado = eEstadoDirectorioTrabajo.Correcto Then Return True

           Dim frmDirTrabajo As New frmSeleccionDirectorioTrabajo(estado)
           frmDirTrabajo.DirectoriosTrabajo = listaDirectoriosTrabajo
           frmDirTrabajo.DirectorioBaseTrabajo = dirTrabajoBase
           If frmDirTrabajo.ShowDialog = Windows.Forms.DialogResult.OK Then
               ' Creation is skipped if saving fails; GuardarConfiguracionApp has already shown
               ' the error to the user.
               If Not GuardarConfiguracionApp(frmDirTrabajo.DirectoriosTrabajo, frmDirTrabajo.DirectorioBaseTrabajo) Then Return False
               If Not CrearDirectorioTrabajo() Then Return False
               Return True
           End If
           Return False
       End Function


       Public Shared Function ModificarDirectorioTrabajo() As Boolean
           Dim frmDirTrabajo As New frmSeleccionDirectorioTrabajo(eEstadoDirectorioTrabajo.ModificacionDirectorio)
           frmDirTrabajo.DirectoriosTrabajo = ConfiguradorAppCuestionarios.DameDirectoriosTrabajoBase(clsDatosGlobales.TipoCuestionario)
           frmDirTrabajo.DirectorioBaseTrabajo = ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(clsDatosGlobales.TipoCuestionario)
           If frmDirTrabajo.ShowDialog = Windows.Forms.DialogResult.OK Then
               If Not GuardarConfiguracionApp(frmDirTrabajo.DirectoriosTrabajo, frmDirTrabajo.DirectorioBaseTrabajo) Then Return False
               If Not CrearDirectorioTrabajo() Then Return False
               Return True
           End If
           Return False
       End Function


       ''' <summary>
       ''' Success depends only on whether loading throws; the loaded value is discarded and any
       ''' exception counts as missing configuration.
       ''' </summary>
       Private Shared Function TieneConfiguracionCuestionario() As Boolean
           Try
               clsConfigurador.DameConfiguracion(clsDatosGlobales.TipoCuestionario)
               Return True
           Catch
               Return False
           End Try
       End Function

       ''' <summary>
       ''' Rebuilds the whole directory table from the list and marks as current each row equal to
       ''' the selected base. For example, list {"C:\A", "D:\B"} with base "D:\B" gives A=False and
       ''' B=True. If the base is not in the list, no row is marked current.
       ''' </summary>
       Private Shared Function GuardarConfiguracionApp(directoriosTrabajo As List(Of String), directorioBaseTrabajo As String) As Boolean
           Try
               Dim dsConfig As New DSTConfigAppCuestionarios
               Dim dr As DSTConfigAppCuestionarios.Directorios_trabajoRow
               For Each dir As String In directoriosTrabajo
                   dr = dsConfig.Directorios_trabajo.NewDirectorios_trabajoRow
                   dr.Directorio = dir
                   dr.EsActual = dir = directorioBaseTrabajo
                   dsConfig.Directorios_trabajo.AddDirectorios_trabajoRow(dr)
               Next
               ConfiguradorAppCuestionarios.GuardaAppConfiguracionActual(dsConfig, clsDatosGlobales.TipoCuestionario)
               Return True
           Catch ex As Exception
               Mensaje.MostrarError(My.Resources.Missatges.ErrorGuardandoConfiguracionApp + vbCrLf + vbCrLf + My.Resources.Missatges.DatosSoporteTecnico, ex, My.Resources.Missatges.ErrorGuardandoConfiguracionAppTitulo, Nothing)
               Return False
           End Try
       End Function


       ''' <summary>
       ''' An existing questionnaire configuration is left untouched. Only when none loads does this
       ''' create the directory (if absent) and save an empty configuration dataset.
       ''' </summary>
       Private Shared Function CrearDirectorioTrabajo() As Boolean
           If TieneConfiguracionCuestionario() Then Return True
           Try
               Dim dirCuestionario As String = DirectoriosCuestionarios.DatosCuestionarioElectronico(clsDatosGlobales.TipoCuestionario)

               'creamos toda la estructura de directorios de trabajo
               If Not Directory.Exists(dirCuestionario) Then
                   Directory.CreateDirectory(dirCuestionario)
               End If
               clsConfigurador.GuardaConfiguracion(clsDatosGlobales.TipoCuestionario, New DSTConfigCuestionarios)
               Return True
           Catch ex As Exception
               Mensaje.MostrarError(My.Resources.Missatges.ErrorConfigurandoDirTrabajo + vbCrLf + vbCrLf + My.Resources.Missatges.DatosSoporteTecnico, ex, My.Resources.Missatges.ErrorConfigurandoDirTrabajoTitulo, Nothing)
               Return False
           End Try
       End Function

   End Class
