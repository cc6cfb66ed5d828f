Public Enum eTipoProducto

    Pregrabado = 0
    Duplicado = 1
    Estudio = 2
    EstudioCifrado = 3

End Enum
