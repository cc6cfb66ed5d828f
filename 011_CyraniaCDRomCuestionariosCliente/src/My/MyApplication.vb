Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA.My.Resources
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio

Namespace My

    Partial Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            IniciarAplicacion(e)
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            'Si detectamos otra instancia de la aplicación en ejecución, la enfocamos hacia el primer plano...
            e.BringToForeground = True
            'Y avisamos al usuario.
            GestorMensajes.Mensaje.MostrarInformacion(Missatges.AplicacionEnEjecucion, Missatges.MsgBox_Caption_NombreAplicacion, Nothing)
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            'Si se produce una excepción que nadie ha manejado, al menos la mostramos...
            GestorMensajes.Mensaje.MostrarError(Missatges.ErrorNoControlado, e.Exception, Missatges.ErrorNoControlado, Nothing)
        End Sub

        ''' <summary>
        ''' Realiza la inicialización de los servicios necesarios para el cuestionario anual (CBA).
        ''' </summary>
        Private Sub IniciarAplicacion(ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)
            Try

                'Se establece el invariante para trabajar con cuestionarios
                Constantes.EstablecerEjercicioActualCuestionario(Constantes.cAnyo_PublicacionCD + 1, enumTipoCuestionario.CBA)

                'Establecemos el proveedor de persistencia a fichero.
                singletonPersistencia.Instancia = New clsAgentePersistenciaDisco()

                clsDatosGlobales.PlanContable = 2007  'Por defecto, se utiliza el plan PGC-07
                clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.CBA
                clsDatosGlobales.Ejercicio = Constantes.EjercicioActualCuestionario(enumTipoCuestionario.CBA)
                clsDatosGlobales.InicializarDatosGlobales()

            Catch ex As Exception
                'Si se produjo una excepción, cancelamos el arranque de la aplicación.
                clsMensajes.MostrarMensajeError(ex, Nothing)
                e.Cancel = True
            End Try
        End Sub

    End Class

End Namespace
