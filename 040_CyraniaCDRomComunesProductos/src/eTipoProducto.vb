Public Enum eTipoProducto

    Pregrabado = 0
    Duplicado = 1
    Estudio = 2
    EstudioCifrado = 3

    ' Otros nombres con que lo leen los llamadores
    CD = Duplicado
    EstudiosIndividuales = EstudioCifrado
    DeclaracionCatastrale = Estudio

End Enum
