Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT.My.Resources
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Comunes.Utils
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio

Namespace My

    Partial Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            IniciarAplicacion(e)
        End Sub

        ''' <summary>
        ''' Because IsSingleInstance is true, this runs in the already open copy whenever the user
        ''' launches it again; the new copy does not start.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            'Si detectamos otra instancia de la aplicación en ejecución, la enfocamos hacia el primer plano...
            e.BringToForeground = True
            'Y avisamos al usuario. 
            GestorMensajes.Mensaje.MostrarInformacion(Missatges.AplicacionEnEjecucion, Missatges.MsgBox_Caption_NombreAplicacion, Nothing)
        End Sub

        ''' <summary>
        ''' ExitApplication is left at its default, so the application still closes after the
        ''' message. This event is not raised while a debugger is attached.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            'Si se produce una excepción que nadie ha manejado, al menos la mostramos...
            GestorMensajes.Mensaje.MostrarError(Missatges.ErrorNoControlado, e.Exception, Missatges.ErrorNoControlado, Nothing)
        End Sub

        ''' <summary>
        ''' Realiza la inicialización de los servicios necesarios.
        ''' </summary>
        Private Sub IniciarAplicacion(ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)
            Try

                'Se establece el invariante para trabajar con cuestionarios
                Constantes.EstablecerEjercicioActualCuestionario(2026, Enumeraciones.enumTipoCuestionario.Cuestionario)

                'Establecemos el proveedor de persistencia a fichero.
                singletonPersistencia.Instancia = New clsAgentePersistenciaDisco()

                clsDatosGlobales.PlanContable = 2007  'Por defecto, se utiliza el plan PGC-07
                clsDatosGlobales.TipoCuestionario = enumTipoCuestionario.Cuestionario  'Por defecto, el cuestionario balance de situación
                clsDatosGlobales.SubTipoCuestionario = enumSubTipoCuestionario.NoProcede    'y en su variante "sin integración del impuesto de sociedades"
                ' Runs after EstablecerEjercicioActualCuestionario, so it reads the year just set
                ' there; moving it earlier would read an unset value.
                clsDatosGlobales.Ejercicio = Constantes.EjercicioActualCuestionario(enumTipoCuestionario.Cuestionario)
                clsDatosGlobales.Trimestre = 0    'Al arrancar la aplicación, el periodo se establece como anual.
                ' Called last, once every global value above has been assigned.
                clsDatosGlobales.InicializarDatosGlobales()


            Catch ex As Exception
                'Si se produjo una excepción, cancelamos el arranque de la aplicación.
                clsMensajes.MostrarMensajeError(ex, Nothing)
                ' Cancelling Startup ends the application before frmInicial is ever created.
                e.Cancel = True
            End Try
        End Sub

    End Class

End Namespace
