Imports System.Xml
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Persistencia

''' <summary>
''' Agente de persistencia de las pruebas: guarda cada configuración en memoria por código.
''' </summary>
Friend Class AgenteMemoria
    Implements IAgentePersistencia

    ''' <summary>
    ''' Configurations are keyed only by code; the assembly name is ignored, so equal codes from two
    ''' assemblies share one entry.
    ''' </summary>
    Public ReadOnly Guardadas As New Dictionary(Of String, XmlDocument)

    Public Sub Guardar(ensamblado As String, codigo As String, config As XmlDocument) Implements IAgentePersistencia.Guardar
        ' A clone is stored, so later edits to the caller's document do not change what was saved.
        Guardadas(codigo) = CType(config.Clone(), XmlDocument)
    End Sub

    Public Function Cargar(ensamblado As String, codigo As String) As XmlDocument Implements IAgentePersistencia.Cargar
        ' A clone is handed back, or Nothing when the code was never saved.
        Return If(Guardadas.ContainsKey(codigo), CType(Guardadas(codigo).Clone(), XmlDocument), Nothing)
    End Function

    Public Sub GuardarConfigDefecto(ensamblado As String, codigo As String, config As XmlDocument) Implements IAgentePersistencia.GuardarConfigDefecto
    End Sub

    Public Function CargarConfigDefecto(ensamblado As String, codigo As String) As XmlDocument Implements IAgentePersistencia.CargarConfigDefecto
        ' Default configurations are never kept, so this always returns Nothing.
        Return Nothing
    End Function

    Public Function ObtenerRol() As Rol Implements IAgentePersistencia.ObtenerRol
        ' The role is fixed at SuperAdministrador for every call.
        Return Rol.SuperAdministrador
    End Function
End Class
