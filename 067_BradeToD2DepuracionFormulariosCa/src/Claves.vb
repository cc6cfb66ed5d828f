Imports System.IO
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Utiles

''' <summary>
''' Metadatos de las claves de un tipo de cuestionario: Metadatos&lt;ejercicio&gt;[\&lt;versión&gt;]\
''' Claves_&lt;tipo&gt;_&lt;ejercicio&gt;.alviLia (DataSet en XML comprimido con BZip2). Cada fichero se lee
''' una vez por proceso.
''' </summary>
Public Class Claves

    Private Shared cache As New Dictionary(Of String, DSTClaves)

    Public Shared Function DameClaves(ByVal idCuest As InfoCuest) As DSTClaves
        Dim version As String = String.Empty
        If idCuest.CLAVE_VERSION IsNot Nothing AndAlso idCuest.CLAVE_VERSION.DepositoD2 Then
            version = idCuest.CLAVE_VERSION.Datos.VersionMetadatos
        End If
        Return DameClaves(idCuest, version)
    End Function

    ''' <summary>
    ''' La carpeta de la versión se usa solo si existe.
    ''' </summary>
    Public Shared Function DameClaves(ByVal idCuest As InfoCuest, ByVal versionMetadatos As String) As DSTClaves
        Dim carpeta As String = Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS)
        If Not String.IsNullOrEmpty(versionMetadatos) AndAlso Directory.Exists(Path.Combine(carpeta, versionMetadatos)) Then
            carpeta = Path.Combine(carpeta, versionMetadatos)
        End If
        Dim fichero As String = Path.Combine(carpeta, "Claves_" & idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_EJERCICIO_METADATOS & ".alviLia")
        SyncLock cache
            If Not cache.ContainsKey(fichero) Then
                Dim ds As New DSTClaves
                ds.ReadXml(New StringReader(Galvelor.GARRATRA.Zip.BZip2.Decompress(File.ReadAllText(fichero))))
                ds.AcceptChanges()
                cache.Add(fichero, ds)
            End If
            Return cache(fichero)
        End SyncLock
    End Function

End Class

''' <summary>
''' Workflows de depuración leídos de disco (DataSet en XML comprimido con BZip2), uno por ruta.
''' </summary>
Public Class CacheWorkflow

    Private Shared cache As New Dictionary(Of String, DSTWorkflowDepuracion)

    Public Shared Function DameWorkflow(ByVal fichero As String) As DSTWorkflowDepuracion
        SyncLock cache
            If Not cache.ContainsKey(fichero) Then
                Dim ds As New DSTWorkflowDepuracion
                ds.ReadXml(New StringReader(Galvelor.GARRATRA.Zip.BZip2.Decompress(File.ReadAllText(fichero))))
                ds.AcceptChanges()
                cache.Add(fichero, ds)
            End If
            Return cache(fichero)
        End SyncLock
    End Function

End Class
