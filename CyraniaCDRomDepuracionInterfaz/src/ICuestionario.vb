Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion

''' <summary>
''' Origen de los datos de los cuestionarios que usa la caché de formularios (FormulsGlob).
''' </summary>
Public Interface ICuestionario
    ''' <summary>Lee los datos del cuestionario (claves, resultados y explicaciones).</summary>
    Function ConsultaCuestionarioID(ByVal idCuest As IDInstCuest) As DSTInstCuestCDRom
    ''' <summary>Guarda los datos del cuestionario que hay en el dataset.</summary>
    Sub GuardaCuestionarioID(ByVal idCuest As IDInstCuest, ByVal ds As DSTInstCuestCDRom)
    ''' <summary>Crea el FormulValor vacío (con sus campos) del cuestionario.</summary>
    Function DameFormulValor(ByVal idCuest As IDInstCuest) As Galvelor.AlviLia.FormulValor
End Interface
