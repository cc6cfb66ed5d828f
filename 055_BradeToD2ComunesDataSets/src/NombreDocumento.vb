''' <summary>
''' Holds the fixed uppercase names of the document kinds handled, such as MEMORIA and ESEF, as
''' string constants, so callers compare against one shared spelling.
''' </summary>
Public Class NombreDocumento
  Public Const DOC_MEMORIA As String = "MEMORIA"
  Public Const DOC_ACCIONES As String = "ACCIONES"
  Public Const DOC_GESTION As String = "GESTION"
  Public Const DOC_AUDITORIA As String = "AUDITORIA"
  Public Const DOC_CONVOCATORIA As String = "CONVOCATORIA"
  Public Const DOC_SICAV As String = "SICAV"
  Public Const DOC_NOFINANCIERA As String = "NOFINANCIERA"
  Public Const DOC_TITULARREAL As String = "TITULARREAL"
  Public Const DOC_ESEF As String = "ESEF"
  Public Const DOC_ISPXP As String = "ISPXP"
End Class
