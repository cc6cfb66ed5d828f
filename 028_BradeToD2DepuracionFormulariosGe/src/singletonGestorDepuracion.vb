' Holds one GestorDepuracion shared by the whole application; callers must assign it through
' Instancia before any read, because nothing here creates one.
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Depuracion.Formularios.ReglasFormulas
Imports BradeTo.D2.Comunes.DataSets
Imports Galvelor.GARRATRA.Trazas
Public Class singletonGestorDepuracion
	Private Shared pGestorDepuracionApp As Formularios.GestorDepuracion.GestorDepuracion

	Public Shared Property Instancia() As Formularios.GestorDepuracion.GestorDepuracion
		Get
			' A read before assignment throws, not returning Nothing.
			If pGestorDepuracionApp Is Nothing Then
				Throw New Exception("Error de programación. Hay que asignar un GestorDepuracion al singletonGestorDepuracion.")
			End If
			Return pGestorDepuracionApp
		End Get
		Set(ByVal Value As Formularios.GestorDepuracion.GestorDepuracion)
			' Assigning Nothing makes later reads throw again, and a new assignment replaces the
			' shared instance.
			pGestorDepuracionApp = Value
		End Set
	End Property
End Class
