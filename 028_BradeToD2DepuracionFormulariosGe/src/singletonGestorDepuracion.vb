Imports Galvelor.alviLia.Expedientes
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.DataSetsCDRom.T0
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas
Imports BradeTo.D2.Depuracion.Interfaz.ObservacionesValidacionCDRom
Imports BradeTo.D2.Comunes.DataSets
Imports Galvelor.GARRATRA.Trazas
Imports BradeTo.D2.D41.Formularios.GestorFormularios
Imports Galvelor.alviLia.Compilador.EvaluadorExpresiones
Public Class singletonGestorDepuracion
	Private Shared pGestorDepuracionApp As Formularios.GestorDepuracion.GestorDepuracion

	Public Shared Property Instancia() As Formularios.GestorDepuracion.GestorDepuracion
		Get
			' Reading before assignment throws rather than returning Nothing, so a missed
			' start-up assignment fails at first use.
			If pGestorDepuracionApp Is Nothing Then
				Throw New Exception("Error de programación. Hay que asignar un GestorDepuracion al singletonGestorDepuracion.")
			End If
			Return pGestorDepuracionApp
		End Get
		Set(ByVal Value As Formularios.GestorDepuracion.GestorDepuracion)
			' Each assignment replaces the manager for all callers; assigning Nothing makes
			' later reads throw.
			pGestorDepuracionApp = Value
		End Set
	End Property
End Class
