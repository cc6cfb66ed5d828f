' Loads two metadata files from the directory given to the constructor. The first is a compressed
' activity hierarchy, which is decompressed and parsed into DSTJerarquiaAAEE. The second is a JSON
' file that DameConversion09a25 turns into a dictionary of code lists. The hierarchy uses a single
' cache slot, filled only when caching is on and reset by VaciarCache. The conversion dictionary
' is rebuilt from disk on every call, and the two small classes before clsCnaes25Disco give the
' shape Newtonsoft fills from that JSON.
Imports Newtonsoft.Json

Public Class IDatosCNAE25Json

    ''' <summary>
    ''' Filled from the JSON property dicc09a25; if the file lacks it, the initializer leaves an
    ''' empty list and the conversion dictionary comes out empty.
    ''' </summary>
    Public dicc09a25 As New List(Of ICNAE09a25Json)

End Class

Public Class ICNAE09a25Json

    Public c9 As String
    ''' <summary>
    ''' c9 becomes the dictionary key and this same list instance becomes its value.
    ''' </summary>
    Public c25 As New List(Of String)

End Class

Public Class clsCnaes25Disco
    Implements Interfaz.IJerarquiaCnaes25

#Region " Propiedades Privadas "

    Private _cache As Boolean
    Private _cnaes As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE
    Private _directorioMetadatos As String
#End Region

#Region "Constructores "

    Public Sub New(cache As Boolean, directorioMetadatos As String)
        _cache = cache
        ' Appends a backslash when absent so the stored directory always ends with one.
        If Not directorioMetadatos.EndsWith("\") Then
            _directorioMetadatos = $"{directorioMetadatos}\"
        Else
            _directorioMetadatos = directorioMetadatos
        End If
    End Sub

#End Region

#Region "IJerarquiaCnaes25"

    Public Sub VaciarCache() Implements Interfaz.IJerarquiaCnaes25.VaciarCache
        _cnaes = Nothing
    End Sub

    Public Function DameCnaes() As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE Implements Interfaz.IJerarquiaCnaes25.DameCnaes
        ' No key is involved, so any cached hierarchy is returned to every caller; Nothing marks
        ' an empty slot.
        If _cache AndAlso _cnaes IsNot Nothing Then
            Return _cnaes
        Else
            Dim Cnaes25 As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroJerarquiaCnaes()
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                Dim textoFicheroDescomprimido As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
                Cnaes25 = Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem.DSTJerarquiaAAEE.CrearDS(textoFicheroDescomprimido)
            Catch ex As Exception
                Throw
            End Try

            If _cache Then
                _cnaes = Cnaes25
            End If

            Return Cnaes25
        End If

    End Function

    Public Function DameConversion09a25() As Dictionary(Of String, List(Of String)) Implements Interfaz.IJerarquiaCnaes25.DameConversion09a25
        Dim diccionario As New Dictionary(Of String, List(Of String))
        Try
            Dim datos As IDatosCNAE25Json = JsonConvert.DeserializeObject(Of IDatosCNAE25Json)(System.IO.File.ReadAllText(ObtenerNombreFicheroRelacion09a25))
            For Each dato In datos.dicc09a25
                ' A repeated or Nothing c9 makes Add throw, and the exception propagates instead
                ' of returning a partial dictionary.
                diccionario.Add(dato.c9, dato.c25)
            Next
        Catch ex As Exception
            Throw
        End Try
        Return diccionario
    End Function

#End Region

    Private Function ObtenerNombreFicheroJerarquiaCnaes() As String
        ' The name is fixed, so every call reads the same file whatever the caller needs.
        Dim nombreFichero As String = System.IO.Path.Combine(_directorioMetadatos, "JerarquiasAAEE_2025.alviLia")

        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

    Private Function ObtenerNombreFicheroRelacion09a25() As String
        Dim nombreFichero As String = System.IO.Path.Combine(_directorioMetadatos, "datosCNAE25.json")

        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero

    End Function

End Class
