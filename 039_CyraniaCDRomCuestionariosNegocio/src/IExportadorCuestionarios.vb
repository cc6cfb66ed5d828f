' Declares how a questionnaire is exported: begin with an IDInstCuest and a Formul, add field
' values and rule explanations, then finish.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Galvelor.AlviLia.MiroRen

Public Interface IExportadorCuestionarios

  Sub IniciarCuestionario(idCuest As IDInstCuest, form As Formul)
  Sub EstablecerCampoValor(clave As String, valor As String)
  Sub EstablecerExplicacion(regla As String, texto As String)
  Sub FinalizarCuestionario()

End Interface
