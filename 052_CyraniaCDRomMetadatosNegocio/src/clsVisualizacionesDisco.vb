''' <summary>
''' Implementación de IVisualizaciones para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsVisualizacionesDisco
    Implements Interfaz.IVisualizaciones

#Region " Propiedades Privadas "

    Private _cache As Boolean
    ''' <summary>
    ''' Stores the decompressed text itself per IDVisualizacion; nothing is parsed, so callers get
    ''' the raw string.
    ''' </summary>
    Private _htVisualizaciones As New Dictionary(Of Interfaz.IDVisualizacion, String)

#End Region

#Region " Constructores "

    Public Sub New(cache As Boolean)
        _cache = cache
    End Sub

#End Region

#Region "IVisualizaciones"

    ''' <summary>
    ''' Only empties the dictionary; the next call for each id rereads its file.
    ''' </summary>
    Public Sub VaciarCache() Implements Interfaz.IVisualizaciones.VaciarCache
        _htVisualizaciones.Clear()
    End Sub

    ''' <summary>
    ''' Constant String.Empty, independent of caching and of any file.
    ''' </summary>
    Public ReadOnly Property CodigoPorDefectoVisualizacion As String Implements Interfaz.IVisualizaciones.CodigoPorDefectoVisualizacion
        Get
            Return String.Empty
        End Get
    End Property

    Public Function DameVisualizacion(idVisualizacion As Interfaz.IDVisualizacion) As String Implements Interfaz.IVisualizaciones.DameVisualizacion
        ' A hit needs caching on and an equal key. Otherwise the file is located, read whole and
        ' decompressed on every call.
        If _cache AndAlso _htVisualizaciones.ContainsKey(idVisualizacion) Then
            Return _htVisualizaciones(idVisualizacion)
        Else
            Dim jsonVisualizacion As String
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroMetadatos(idVisualizacion)
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                jsonVisualizacion = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
            Catch ex As Exception
                Throw
            End Try

            ' Add runs only with caching on after ContainsKey returned False, so the key is new.
            If _cache Then _htVisualizaciones.Add(idVisualizacion, jsonVisualizacion)

            Return jsonVisualizacion
        End If
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(idVisualizacion As Interfaz.IDVisualizacion) As String
        ' The file depends on questionnaire type, subtype and exercise. A missing file raises an
        ' exception with the resource message and the path.
        Dim nombreFichero As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroMetadatosVisualizacion(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosCuestionarios, idVisualizacion.COD_TIPO_CUESTIONARIO, idVisualizacion.COD_SUBTIPO_CUESTIONARIO, idVisualizacion.COD_EJERCICIO.ToString())
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

End Class
