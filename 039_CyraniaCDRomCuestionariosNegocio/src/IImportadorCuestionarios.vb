' Declares how questionnaire data is read back: load it by IDInstCuest or by a data file path, and
' unload it afterwards. Key-value fields and rule explanations can be counted, and fields are read
' by key or by position.
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Interface IImportadorCuestionarios

  Sub CargaDatosCuestionario(idCuest As IDInstCuest)
  Sub CargaDatosCuestionarioRuta(rutaFicheroDatos As String)
  Sub DescargaDatosCuestionario()

  Function ObtenerNumCampoValor() As Integer
  Function ObtenerCampoValor(clave As String, ByRef valor As String) As Boolean
  Sub ObtenerCampoValor(orden As Integer, ByRef clave As String, ByRef valor As String)
  Function ObtenerNumExplicaciones() As Integer
  Sub ObtenerExplicacion(orden As Integer, ByRef regla As String, ByRef texto As String)

End Interface
