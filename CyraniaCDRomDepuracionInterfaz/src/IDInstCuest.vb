''' <summary>
''' Identifica una instancia de cuestionario: los seis campos de la clave de CDROM_INST_CUESTIONARIOS.
''' Es una estructura, así que se copia por valor y dos identificadores con los mismos campos son
''' iguales, también como clave de diccionario.
''' </summary>
Public Structure IDInstCuest
    Public COD_ID_EMPRESA As String
    Public COD_TIPO_CUESTIONARIO As String
    Public COD_SUBTIPO_CUESTIONARIO As String
    Public COD_PLAN_CONTABLE As Integer
    Public COD_EJERCICIO As Integer
    Public COD_TRIMESTRE As Integer
End Structure
