' Contract for a control whose settings are applied from, compared against and exported as an
' XmlDocument.
Imports System.Xml

Namespace Persistencia
Public Interface IPersistente
	ReadOnly Property Persistencia() As clsPersistente
	Sub AplicarConfig(ByVal config As XmlDocument)
	Function Modificado(ByVal config As XmlDocument) As Boolean
	Function ObtenerConfig() As XmlDocument
End Interface
End Namespace
