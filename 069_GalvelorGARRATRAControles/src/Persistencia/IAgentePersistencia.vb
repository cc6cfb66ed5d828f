' Contract for a store of XML configuration documents keyed by assembly and code. It keeps a
' separate default configuration for each key and has a method that returns a Rol.
Imports System.Xml

Namespace Persistencia
Public Interface IAgentePersistencia
	Sub Guardar(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument)
	Function Cargar(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument
	Sub GuardarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String, ByVal config As XmlDocument)
	Function CargarConfigDefecto(ByVal ensamblado As String, ByVal codigo As String) As XmlDocument
	Function ObtenerRol() As Galvelor.GARRATRA.Controles.Rol
End Interface
End Namespace
