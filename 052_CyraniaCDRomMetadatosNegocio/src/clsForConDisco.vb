''' <summary>
''' Implementación de IForCon para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsForConDisco
    Implements Interfaz.IForCon

#Region " Propiedades Privadas "

    Private _cache As Boolean
    ''' <summary>
    ''' Parsed formula sets per IDForCon, written only with caching on and cleared by VaciarCache.
    ''' </summary>
    Private _htForCon As New Dictionary(Of Interfaz.IDForCon, Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTForConDepuracion)

#End Region

#Region " Constructores "

    Public Sub New(cache As Boolean)
        _cache = cache
    End Sub

#End Region

#Region "IForCon"

    ''' <summary>
    ''' Only drops cached entries; later calls reload from disk.
    ''' </summary>
    Public Sub VaciarCache() Implements Interfaz.IForCon.VaciarCache
        _htForCon.Clear()
    End Sub

    Public Function DameForCon(idForCon As Interfaz.IDForCon) As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTForConDepuracion Implements Interfaz.IForCon.DameForCon
        ' A cache hit needs caching on and an equal key. Otherwise the file is located, read
        ' whole, decompressed and parsed, and without caching every call rereads the file.
        If _cache AndAlso _htForCon.ContainsKey(idForCon) Then
            Return _htForCon(idForCon)
        Else
            Dim formulasContables As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTForConDepuracion
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroMetadatos(idForCon)
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                Dim textoFicheroDescomprimido As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
                formulasContables = Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTForConDepuracion.CrearDS(textoFicheroDescomprimido)
            Catch ex As Exception
                Throw
            End Try

            ' Add runs only with caching on, which here means ContainsKey was False, so the key is
            ' never a duplicate.
            If _cache Then _htForCon.Add(idForCon, formulasContables)

            Return formulasContables
        End If
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(idForCon As Interfaz.IDForCon) As String
        ' The file depends on questionnaire type and exercise. If it does not exist, an exception
        ' carries the resource message and the path.
        Dim nombreFichero As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroMetadatosForCon(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosCuestionarios, idForCon.COD_TIPO_CUESTIONARIO, idForCon.COD_EJERCICIO.ToString())
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

End Class
