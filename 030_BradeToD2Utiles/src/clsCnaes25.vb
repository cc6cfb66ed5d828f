Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem
Imports Galvelor.GARRATRA.Zip

''' <summary>
''' Rquisitos D2 499422
''' Lógica de negocio para la gestión de CNAE-25.
''' </summary>
Public Class clsCnaes25
    ''' <summary>
    ''' These are process-wide caches with no eviction: datasets keyed by the file path they were
    ''' read from, and display lists keyed by metadata exercise. A file changed on disk is not
    ''' reread once it is cached.
    ''' </summary>
    Shared htDsCnaes As New Dictionary(Of String, DSTJerarquiaAAEE)
    Shared htListaCnaes As New Dictionary(Of Integer, List(Of String))

    ''' <summary>
    ''' Shape of datosCNAE25.json: a dicc09a25 array whose items give one CNAE-09 code in c9 and its
    ''' CNAE-25 codes in c25.
    ''' </summary>
    Public Class IDatosCNAE25Json
        Public dicc09a25 As New List(Of ICNAE09a25Json)
    End Class

    Public Class ICNAE09a25Json
        Public c9 As String
        Public c25 As New List(Of String)
    End Class


#Region "Gestión de datos"
    ''' <summary>
    ''' Devuelve la lista de todos los CNAE 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DameListaCnaes(ejercicioMetadatos As Integer) As List(Of String)
        ' The cached list instance itself is returned, so a caller that modifies it changes what
        ' later callers for that exercise receive.
        If htListaCnaes.ContainsKey(ejercicioMetadatos) Then
            Return htListaCnaes(ejercicioMetadatos)
        End If

        Dim cnaes As List(Of String) = CargarListaCnaes(ejercicioMetadatos)
        htListaCnaes.Add(ejercicioMetadatos, cnaes)
        Return cnaes
    End Function
    ''' <summary>
    ''' Devuelve la descripción de un CNAE 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DameDescripcion(cnae As String, ejercicio As Integer) As String
        ' Looks the code up exactly as given, without the zero padding that CodigoCNAEValido
        ' applies, and returns an empty string when it is not found.
        Dim dsCnae As DSTJerarquiaAAEE = DameCnaes(ejercicio)

        If Not dsCnae.GEM_JERARQUIA_AAEE.FindByCNAE(cnae) Is Nothing Then
            DameDescripcion = dsCnae.GEM_JERARQUIA_AAEE.FindByCNAE(cnae).NOMBRE_LARGO_CNAE
        Else
            DameDescripcion = ""
        End If

    End Function

    ''' <summary>
    ''' Verifica si el valor pasado sin los decimales y con el 0 a la izquierda se encuentra en los CNAE
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CodigoCNAEValido(cnae As String, ejercicio As Integer) As Boolean
        Dim dsCnae As DSTJerarquiaAAEE = DameCnaes(ejercicio)

        ' An empty code counts as valid, and in VB Nothing compares equal to String.Empty, so
        ' Nothing does too. Any other code is zero-padded to four characters, so '111' is checked
        ' as '0111'.
        If cnae = String.Empty OrElse Not dsCnae.GEM_JERARQUIA_AAEE.FindByCNAE(cnae.PadLeft(4, "0"c)) Is Nothing Then
            CodigoCNAEValido = True
        Else
            CodigoCNAEValido = False
        End If

    End Function

    Public Shared Function TransformarDescripcion(desc As String) As String
        ' Keeps the first character and lower-cases the rest, so 'AGRICULTURA' becomes
        ' 'Agricultura'. Strings of zero or one character come back unchanged.
        If desc.Length > 1 Then
            Return desc.Substring(0, 1) + desc.Substring(1).ToLower
        Else
            Return desc
        End If
    End Function

    ''' <summary>
    ''' Devuelve un diccionario KEY:Cnae09        value: lista(Cnae25)
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function DameConversion09a25(ejercicio As Integer) As Dictionary(Of String, List(Of String))
        Dim dicc09a25 As New Dictionary(Of String, List(Of String))

        Try
            ' The JSON file is read and parsed on every call, with no caching. A c9 repeated in
            ' the file makes Dictionary.Add throw, and the Catch only rethrows.
            Dim datosCnaeJson As IDatosCNAE25Json = Newtonsoft.Json.JsonConvert.DeserializeObject(Of IDatosCNAE25Json)(IO.File.ReadAllText(Ficheros.DameRutaMetadatos(ejercicio) & "\" & "datosCNAE25.json"))
            For Each cnae09 As ICNAE09a25Json In datosCnaeJson.dicc09a25
                dicc09a25.Add(cnae09.c9, cnae09.c25)
            Next
        Catch ex As Exception
            Throw

        End Try
        Return dicc09a25
    End Function


    ''' <summary>
    ''' Devuelve seún ejercicio de Metadatos la lista del CNAE 25  a partir del código CNAE 09 informado.
    ''' </summary>
    ''' <param name="codCNAE09"></param>
    ''' <returns></returns>
    Public Shared Function Cnae9ACnae25(ejercicio As Integer, codCNAE09 As String) As List(Of String)

        Dim tablaCnae25 As New Dictionary(Of String, List(Of String))
        tablaCnae25 = DameConversion09a25(ejercicio)

        ' Lookup is by exact key. An unknown code gives a new empty list, so
        ' EsConversionCnae9ACnae25Valida then returns False.
        If tablaCnae25.ContainsKey(codCNAE09) Then
            Return tablaCnae25(codCNAE09)
        Else
            Return New List(Of String)
        End If


    End Function

    Public Shared Function EsConversionCnae9ACnae25Valida(ejercicio As Integer, codCNAE09 As String, codCNAE25 As String) As Boolean
        Dim listaImplicitos As List(Of String) = Cnae9ACnae25(ejercicio, codCNAE09)
        Return listaImplicitos.Contains(codCNAE25)
    End Function

#End Region

#Region "Funciones auxiliares"

    ''' <summary>
    ''' Builds one display line per row. For example, CNAE '0111' with GSECTOR 'A', long name
    ''' 'AGRICULTURA', no SECTOR and CNAE long name 'CULTIVO' gives '111 - A) Agricultura|01.11 :
    ''' Cultivo'. The leading number is the Int32 value, so it loses the zero, while the dotted code
    ''' keeps it. CNAE must be numeric and at least two characters long, or the row throws.
    ''' </summary>
    Private Shared Function CargarListaCnaes(ejercicioMetadatos As Integer) As List(Of String)
        Dim sb As New Text.StringBuilder
        Dim nValor As Integer
        Dim lista As List(Of String) = New List(Of String)
        Dim dsCnae As DSTJerarquiaAAEE = DameCnaes(ejercicioMetadatos)

        For Each row As DSTJerarquiaAAEE.GEM_JERARQUIA_AAEERow In dsCnae.GEM_JERARQUIA_AAEE.Rows
            nValor = Convert.ToInt32(row.CNAE)
            Dim cnae As String = nValor.ToString.PadLeft(4, "0"c)

            sb.Append(nValor.ToString)
            sb.Append(" - ")
            If Not row.IsGSECTORNull Then
                sb.Append(row.GSECTOR)
                sb.Append(") ")
                If Not row.IsNOMBRE_LARGO_GSECTORNull Then
                    sb.Append(TransformarDescripcion(row.NOMBRE_LARGO_GSECTOR))
                End If
                sb.Append("|")
            End If

            If Not row.IsSECTORNull Then
                sb.Append(row.SECTOR)
                sb.Append(") ")
                If Not row.IsNOMBRE_LARGO_SECTORNull Then
                    sb.Append(TransformarDescripcion(row.NOMBRE_LARGO_SECTOR))
                End If
                sb.Append("|")
            End If

            sb.Append(row.CNAE.Substring(0, 2))
            sb.Append(".")
            sb.Append(row.CNAE.Substring(2))
            sb.Append(" : ")
            If Not row.IsNOMBRE_LARGO_CNAENull Then
                sb.Append(TransformarDescripcion(row.NOMBRE_LARGO_CNAE))
            End If
            lista.Add(sb.ToString)
            ' The builder is emptied after each row so that lines do not accumulate.
            sb.Remove(0, sb.Length)
        Next

        Return lista

    End Function

    ''' <summary>
    ''' Devuelve los CNAE
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function DameCnaes(ejercicio As Integer) As DSTJerarquiaAAEE
        ' The file name is fixed and only the metadata folder depends on the exercise, so
        ' exercises that resolve to the same folder share one cached dataset. The file is read as
        ' text and decompressed before the dataset is built.
        Dim pathCNAE25 As String = Ficheros.DameRutaMetadatos(ejercicio) & "\" & "JerarquiasAAEE_2025.alviLia"

        If htDsCnaes.ContainsKey(pathCNAE25) Then
            Return htDsCnaes(pathCNAE25)
        Else
            Dim dsCNAE As DSTJerarquiaAAEE = DSTJerarquiaAAEE.CrearDS(BZip2.Decompress((IO.File.ReadAllText(pathCNAE25))))
            htDsCnaes.Add(pathCNAE25, dsCNAE)
            Return dsCNAE
        End If

    End Function

#End Region

End Class
