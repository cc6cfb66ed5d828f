''' <summary>
''' Implementación de IImportaciones para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsImportacionesDisco
    Implements Interfaz.IImportaciones

#Region "IImportaciones"

    ''' <summary>
    ''' There is no cache here, so every call reads, decompresses and parses the file again. Any
    ''' failure reaches the caller unchanged.
    ''' </summary>
    Public Function DameImportacion(idImportacion As Interfaz.IDImportacion) As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTImportaciones Implements Interfaz.IImportaciones.DameImportacion
        Return Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTImportaciones.CrearDS(Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(System.IO.File.ReadAllText(ObtenerNombreFicheroMetadatos(idImportacion))))
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(idImportacion As Interfaz.IDImportacion) As String
        Dim nombreFichero As String = String.Empty
        ' Las importaciones pregrabadas y las del año anterior leen sus definiciones del mismo fichero.
        Select Case idImportacion.COD_TIPO
            Case Interfaz.IDImportacion.eTipoImportacion.PreGrabado, Interfaz.IDImportacion.eTipoImportacion.AnioAnterior
                nombreFichero = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroMetadatosPregrabado(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosCuestionarios, idImportacion.COD_TIPO_CUESTIONARIO, idImportacion.COD_EJERCICIO.ToString())
        End Select
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

End Class
