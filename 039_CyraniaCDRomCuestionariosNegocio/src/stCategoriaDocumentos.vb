' Holds one document category: a code, a description and an Integer enumeration code.
Imports Cyrania.CDRom.Depuracion.Interfaz

Public Structure stCategoriaDocumentos
  Public codigo As String
  Public descripcion As String
  Public codigoEnum As Integer
End Structure
