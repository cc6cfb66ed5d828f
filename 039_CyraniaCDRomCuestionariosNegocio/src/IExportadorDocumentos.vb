' Declares how a questionnaire's attached documents are exported: begin with an IDInstCuest and a
' Formul, pass each attachment's name, size, date, category, modified flag and bytes, then finish,
' which returns a String.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia.MiroRen

Public Interface IExportadorDocumentos

  Sub IniciarDocumentosCuestionario(idCuest As IDInstCuest, form As Formul)
  Sub EstablecerAdjunto(nombreFichero As String,
                        tamano As Integer,
                        fechaFichero As Date,
                        categoria As String,
                        modificado As Boolean,
                        contenidoFichero As Byte())
  Function FinalizarDocumentosCuestionario() As String

End Interface
