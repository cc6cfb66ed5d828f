''' <summary>
''' Implementación de IWorkflows para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsWorkflowsDisco
    Implements Interfaz.IWorkflows

#Region " Propiedades Privadas "

    Private _cache As Boolean
    ''' <summary>
    ''' Parsed workflow datasets per IDWorkflow, filled only with caching on and emptied by
    ''' VaciarCache.
    ''' </summary>
    Private _htWorkflows As New Dictionary(Of Interfaz.IDWorkflow, Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion)

#End Region

#Region " Constructores "

    Public Sub New(ByVal cache As Boolean)
        _cache = cache
    End Sub

#End Region

#Region "IWorkflows"

    Public Sub VaciarCache() Implements Interfaz.IWorkflows.VaciarCache
        _htWorkflows.Clear()
    End Sub

    ''' <summary>
    ''' Returns String.Empty on every call, without touching the cache or disk.
    ''' </summary>
    Public ReadOnly Property CodigoPorDefectoWorkflow As String Implements Interfaz.IWorkflows.CodigoPorDefectoWorkflow
        Get
            Return String.Empty
        End Get
    End Property

    Public Function DameWorkFlow(ByVal idWorkflow As Interfaz.IDWorkflow) As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion Implements Interfaz.IWorkflows.DameWorkFlow
        ' A hit needs caching on and an equal IDWorkflow. Otherwise the file is located, read
        ' whole, decompressed and parsed into a new DSTWorkflowDepuracion.
        If _cache AndAlso _htWorkflows.ContainsKey(idWorkflow) Then
            Return _htWorkflows(idWorkflow)
        Else
            Dim workflow As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroMetadatos(idWorkflow)
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                Dim textoFicheroDescomprimido As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
                workflow = Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTWorkflowDepuracion.CrearDS(textoFicheroDescomprimido)
            Catch ex As Exception
                Throw
            End Try

            ' Add runs only with caching on after ContainsKey returned False, so it never sees an
            ' existing key. With caching off, every call rereads the file.
            If _cache Then _htWorkflows.Add(idWorkflow, workflow)

            Return workflow
        End If
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(ByVal idWorkflow As Interfaz.IDWorkflow) As String
        ' The file depends on questionnaire type, subtype and exercise, as for visualizations. A
        ' missing file throws with the resource message followed by the path, built here with
        ' String.Format.
        Dim nombreFichero As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroMetadatosWorkflow(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosCuestionarios, idWorkflow.COD_TIPO_CUESTIONARIO, idWorkflow.COD_SUBTIPO_CUESTIONARIO, idWorkflow.COD_EJERCICIO.ToString())
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception(String.Format("{0} {1}", My.Resources.Missatges.FicheroMetadatosInexistente, nombreFichero))
        Return nombreFichero
    End Function

End Class
