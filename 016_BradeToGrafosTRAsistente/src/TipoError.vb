''' <summary>
''' Declares three categories; an uninitialized value is Otro, numerically zero.
''' </summary>
Public Enum TipoError
    Otro
    Capital
    Voto
End Enum
