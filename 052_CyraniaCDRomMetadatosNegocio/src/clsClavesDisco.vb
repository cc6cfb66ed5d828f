''' <summary>
''' Implementación de IClaves para cuando se necesitan los metadatos leidos de disco en ficheros comprimidos
''' </summary>
Public Class clsClavesDisco
    Implements Interfaz.IClaves

#Region " Propiedades Privadas "

    Private _cache As Boolean
    ''' <summary>
    ''' Parsed key tables per IDClaves, filled only when _cache is True and emptied by VaciarCache;
    ''' with caching off it stays empty.
    ''' </summary>
    Private _htClaves As New Dictionary(Of Interfaz.IDClaves, Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves)

#End Region

#Region " Constructores "

    Public Sub New(cache As Boolean)
        _cache = cache
    End Sub

#End Region

#Region "IClaves"

    Public Sub VaciarCache() Implements Interfaz.IClaves.VaciarCache
        _htClaves.Clear()
    End Sub

    Public Function DameClaves(idClaves As Interfaz.IDClaves) As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves Implements Interfaz.IClaves.DameClaves
        ' A hit needs caching on and an equal IDClaves key. Otherwise the file is located, read
        ' whole, decompressed and parsed into a new DSTClaves.
        If _cache AndAlso _htClaves.ContainsKey(idClaves) Then
            Return _htClaves(idClaves)
        Else
            Dim claves As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves
            Try
                Dim nombreFicheroCompleto As String = ObtenerNombreFicheroMetadatos(idClaves)
                Dim textoFichero As String = System.IO.File.ReadAllText(nombreFicheroCompleto)
                Dim textoFicheroDescomprimido As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.Descomprimir(textoFichero)
                claves = Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves.CrearDS(textoFicheroDescomprimido)
            Catch ex As Exception
                Throw
            End Try

            ' With caching on, this point is reached only after ContainsKey returned False, so Add
            ' never meets an existing key.
            If _cache Then _htClaves.Add(idClaves, claves)

            Return claves
        End If
    End Function

    Public Function EstaActiva(clave As Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos.DSTClaves.GTC_T_CLAVESRow, ejercicio As Integer) As Boolean Implements Interfaz.IClaves.EstaActiva
        ' A key is active when registered on or before ejercicio and not dropped by then;
        ' ejercicio <= 0 skips the check. Example: COD_EJERCICIO 2020 and EJERCICIO_BAJA 2023 give
        ' False for 2019, True for 2022 and False for 2023.
        If ejercicio <= 0 Then Return True
        If clave.COD_EJERCICIO > ejercicio Then Return False
        If Not clave.IsEJERCICIO_BAJANull AndAlso clave.EJERCICIO_BAJA <= ejercicio Then Return False
        Return True
    End Function

#End Region

    Private Function ObtenerNombreFicheroMetadatos(idClaves As Interfaz.IDClaves) As String
        ' Only the questionnaire type and the accounting plan code choose the file. A missing file
        ' raises an exception with the resource message followed by the path.
        Dim nombreFichero As String = Garmenix.Gtc.CDRom.IntegracionMetadatos.clsFicheros.ObtenerFicheroMetadatosClaves(Comunes.AccesoRecursos.DirectoriosCuestionarios.MetadatosCuestionarios, idClaves.COD_TIPO_CUESTIONARIO, idClaves.COD_PLAN_CONTABLE.ToString())
        If Not System.IO.File.Exists(nombreFichero) Then Throw New Exception($"{My.Resources.Missatges.FicheroMetadatosInexistente} {nombreFichero}")
        Return nombreFichero
    End Function

End Class
