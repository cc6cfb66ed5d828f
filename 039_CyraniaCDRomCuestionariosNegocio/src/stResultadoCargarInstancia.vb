''' <summary>
''' Outcome of loading an instance: a success flag, the HayComaValoresXBRL flag and an error
''' description.
''' </summary>
Public Structure stResultadoCargarInstancia
  Public Correcto As Boolean
  Public HayComaValoresXBRL As Boolean
  Public DescripcionError As String
End Structure
