''' <summary>
''' A named, indexed block of bytes held in memory.
''' </summary>
Public Structure stImagenMemoria
    Public nombre As String
    Public indice As Integer
    Public contenido() As Byte
End Structure
