''' <summary>
''' Lets a container return the list of its child data controls.
''' </summary>
Public Interface IPadreable
	Function DameControlesDatosHijos() As System.Collections.Generic.List(Of Galvelor.GARRATRA.Controles.IControlDatosHijo)
End Interface
