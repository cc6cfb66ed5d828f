''' <summary>
''' Two integer size constants: a general one and a larger one for ESEF.
''' </summary>
Public Class TamañoDocumento
  Public Const TAMAÑO_DOCS As Integer = 50
  Public Const TAMAÑO_DOC_ESEF As Integer = 100
End Class
