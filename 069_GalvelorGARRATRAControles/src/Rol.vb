''' <summary>
''' Access roles, numbered from 0 (Usuario) to 6 (NoAutorizado).
''' </summary>
Public Enum Rol
	Usuario
	UsuarioAvanzado
	Administrador
	SuperAdministrador
	Editor
	Lector
	NoAutorizado
End Enum
