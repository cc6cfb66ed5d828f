''' <summary>
''' Solo puede existir una instancia de gestor de depuración.
''' </summary>
Public Class singletonGestorDepuracion
	Private Shared pGestorDepuracionApp As GestorDepuracion
	''' <summary>
	''' Devuelve la instancia del gestor de depuracion
	''' </summary>
	''' <value>GestorDepuracion</value>
	Public Shared Property Instancia() As GestorDepuracion
			Get
				' The setter must run before the first read, or this throws.
				If pGestorDepuracionApp Is Nothing Then
			Throw New System.Exception("Error de programación. Hay que asignar un GestorDepuracion al singletonGestorDepuracion.")
				End If

				Return pGestorDepuracionApp
			End Get
			Set
				' Replaces any earlier instance, and assigning Nothing makes later reads throw
				' again.
				pGestorDepuracionApp = Value
			End Set
	End Property
End Class
