''' <summary>
''' Groups a key code, its XBRL value and a description as strings.
''' </summary>
Public Structure stClaveNoImportada
	Public codigoClave As String
	Public valorXBRL As String
	Public Descripcion As String

End Structure
