' Contract for a text box tied to a DataRow. It finds a row by its code, gets inserted or modified
' rows, consults or clears a row, and reads the code and description from a row.
Namespace TextBoxes
Public Interface ILinkBox
	'Funciones a implementar
	Function ObtenerFilaDesdeCodigo(ByVal valorCodigo As String, ByVal dataSource As Data.DataTable) As Data.DataRow
	Function ObtenerFilaInsertada() As Data.DataRow
	Function ObtenerFilaModificada(ByVal filaAModificar As System.Data.DataRow) As Data.DataRow
	Sub ConsultarFila(ByVal filaAConsultar As Data.DataRow)
	Function ExtraerCodigo(ByVal filaPadre As Data.DataRow) As String
	Function ExtraerDescripcion(ByVal filaPadre As Data.DataRow) As String
	Sub Desasignar()
End Interface
End Namespace
