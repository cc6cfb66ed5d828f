' Holds one persistence agent shared by the whole application. Callers must assign Instancia
' before any read, or the getter throws.
Imports System.Windows.Forms

Public Class singletonPersistencia

    Private Shared pPersistenciaApp As Galvelor.GARRATRA.Controles.Persistencia.IAgentePersistencia

    Public Shared Property Instancia() As Galvelor.GARRATRA.Controles.Persistencia.IAgentePersistencia
        Get
            ' Reading before any assignment, or after Nothing was assigned, throws instead of
            ' returning Nothing.
            If pPersistenciaApp Is Nothing Then Throw New System.Exception("Error de programación. Hay que asignar un IAgentePersistencia al singletonPersistencia.")
            Return pPersistenciaApp
        End Get
        Set(ByVal value As Galvelor.GARRATRA.Controles.Persistencia.IAgentePersistencia)
            pPersistenciaApp = value
        End Set
    End Property

End Class
