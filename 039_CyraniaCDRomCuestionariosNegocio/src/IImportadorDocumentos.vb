' Declares how attached documents are read back: load them for an IDInstCuest, count them, and
' fetch each by position. Name, size, date and category come back ByRef, the content as the Byte()
' result.
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Interface IImportadorDocumentos

  Sub CargaDocumentosCuestionario(idCuest As IDInstCuest)
  Sub DescargaDocumentosCuestionario()
  Function ObtenerNumAdjuntos() As Integer
  Function ObtenerAdjunto(orden As Integer,
                          ByRef nombreFichero As String,
                          ByRef tamano As Integer,
                          ByRef fechaFichero As Date,
                          ByRef categoria As String
                          ) As Byte()

End Interface
