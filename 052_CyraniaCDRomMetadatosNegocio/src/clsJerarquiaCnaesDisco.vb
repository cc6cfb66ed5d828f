''' <summary>
''' Implementación de IJerarquiaCnaes para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsJerarquiaCnaesDisco
    Implements Interfaz.IJerarquiaCnaes


#Region " Propiedades Privadas "

    Private _cache As Boolean
    Private _htCnaes As New Dictionary(Of Interfaz.IDJerarquiaCnaes, Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE)
    ''' <summary>
    ''' Records, per cached key, whether it was read with ejercicioCuest below 2025; it is always
    ''' written and cleared together with _htCnaes.
    ''' </summary>
    Private _htAnterior2025 As New Dictionary(Of Interfaz.IDJerarquiaCnaes, Boolean)

    Private _directorioMetadatos As String

#End Region

#Region "Constructores "

    Public Sub New(cache As Boolean, directorioMetadatos As String)
        _cache = cache
        ' Ensures _directorioMetadatos ends with a backslash before it is passed to
        ' ObtenerFicheroJerarquiaAAEE.
        If Not directorioMetadatos.EndsWith("\") Then
            _directorioMetadatos = $"{directorioMetadatos}\"
        Else
            _directorioMetadatos = directorioMetadatos
        End If
    End Sub

#End Region

#Region "IJerarquiaCnaes"

    ''' <summary>
    ''' Clears both dictionaries together so no flag outlives its hierarchy.
    ''' </summary>
    Public Sub VaciarCache() Implements Interfaz.IJerarquiaCnaes.VaciarCache
        _htCnaes.Clear()
        _htAnterior2025.Clear()
    End Sub

    Public Function DameCnaes(idJerarquiaCnaes As Interfaz.IDJerarquiaCnaes, ejercicioCuest As Integer) As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE Implements Interfaz.IJerarquiaCnaes.DameCnaes
        ' The cache key is idJerarquiaCnaes, and an entry is only reused when ejercicioCuest
        ' falls on the same side of 2025 as when it was read.
        If _cache AndAlso _htCnaes.ContainsKey(idJerarquiaCnaes) AndAlso _htAnterior2025.ContainsKey(idJerarquiaCnaes) AndAlso _htAnterior2025(idJerarquiaCnaes) = (ejercicioCuest < 2025) Then
            Return _htCnaes(idJerarquiaCnaes)
        Else
            Dim cnaes As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroMetadatos(idJerarquiaCnaes, ejercicioCuest)
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                Dim textoFicheroDescomprimido As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
                cnaes = Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE.CrearDS(textoFicheroDescomprimido)
            Catch ex As Exception
                Throw
            End Try

            If _cache Then
                ' Indexer assignment instead of Add overwrites an entry cached for the other side
                ' of 2025. Example: (id, 2024) stores flag True; (id, 2026) misses, rereads and
                ' stores False; a later (id, 2024) misses again.
                _htCnaes(idJerarquiaCnaes) = cnaes
                _htAnterior2025(idJerarquiaCnaes) = (ejercicioCuest < 2025)
            End If

            Return cnaes
        End If
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(idJerarquiaCnaes As Interfaz.IDJerarquiaCnaes, ejercicioCuest As Integer) As String

        Dim ejercicio As String = String.Empty
        Dim tipo As String = String.Empty
        Dim nivel As String = String.Empty

        ' Plan 1990 always maps to 1993, and plan 2007 maps to 2009 or 2025 by ejercicioCuest; any
        ' other plan leaves the exercise empty. For plan 1990 the file does not depend on
        ' ejercicioCuest, yet the cache flag still does, so crossing 2025 rereads the same file.
        If idJerarquiaCnaes.planContable = 1990 Then
            ejercicio = "1993"
        ElseIf idJerarquiaCnaes.planContable = 2007 Then
            If ejercicioCuest < 2025 Then
                ejercicio = "2009"
            Else
                ejercicio = "2025"
            End If
        End If

        ' Enum values not listed here leave tipo empty, as the nivel selection below does for
        ' nivel.
        Select Case idJerarquiaCnaes.tipo
            Case Interfaz.IDJerarquiaCnaes.eTipoCnae.actividades
                tipo = "CB"
            Case Interfaz.IDJerarquiaCnaes.eTipoCnae.Sectores
                tipo = "INE"
        End Select

        Select Case idJerarquiaCnaes.nivel
            Case Interfaz.IDJerarquiaCnaes.eNivelCnae.Niveles_3_Digitos
                nivel = "3"
            Case Interfaz.IDJerarquiaCnaes.eNivelCnae.Niveles_4_Digitos
                nivel = "4"
        End Select

        ' Example: plan 2007, ejercicioCuest 2025, Sectores and 4-digit levels pass ("2025",
        ' "INE", "4"). A missing file throws with the resource message and the path.
        Dim nombreFichero As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroJerarquiaAAEE(_directorioMetadatos, ejercicio, tipo, nivel)
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

End Class
