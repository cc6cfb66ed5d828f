''' <summary>
''' Conjunto de datos de las instancias de cuestionario de un depósito D2: las tablas, filas y
''' búsquedas son las de DSTInstCuestCDRom.
''' </summary>
Public Class DSTInstCuestD2
    Inherits Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion.DSTInstCuestCDRom
End Class
