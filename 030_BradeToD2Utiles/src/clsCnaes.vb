' Loads the CNAE hierarchy dataset for a metadata year from a BZip2-compressed file and answers
' lookups on it: descriptions, validity of a code and a formatted list of every code. DameCnaes
' decompresses and builds the dataset once per file path and keeps it in a shared dictionary.
' DameListaCnaes formats that dataset once per year into display strings and caches the list.
' Nothing here removes cache entries, so a metadata file is read at most once per path.
Imports System.IO
Imports Galvelor.GARRATRA.Zip
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem

Public Class clsCnaes

    ''' <summary>
    ''' Keyed by full file path, so years whose metadata folders resolve to the same path share one
    ''' dataset.
    ''' </summary>
    Private Shared htDsCnaes As New Dictionary(Of String, DSTJerarquiaAAEE)
    Private Shared htListaCnaes As New Dictionary(Of Integer, List(Of String))

    Public Shared Function DameListaCnaes(ByVal ejercicioMetadatos As Integer) As List(Of String)

        If htListaCnaes.ContainsKey(ejercicioMetadatos) Then
            ' The cached list instance itself is returned, so changes a caller makes to it are
            ' seen by later callers.
            Return htListaCnaes(ejercicioMetadatos)
        Else
            Dim lista As List(Of String) = CargarListaCnaes(ejercicioMetadatos)
            htListaCnaes.Add(ejercicioMetadatos, lista)
            Return lista
        End If

    End Function

    Public Shared Function DameDescripcion(ByVal cnae As String, ByVal ejercicio As Integer) As String
        Dim ds As DSTJerarquiaAAEE = DameCnaes(ejercicio)
        ' The code is looked up exactly as given, without the zero padding that CodigoCNAEValido
        ' applies; an unknown code gives an empty string.
        If ds.GEM_JERARQUIA_AAEE.FindByCNAE(cnae) IsNot Nothing Then
            Return ds.GEM_JERARQUIA_AAEE.FindByCNAE(cnae).NOMBRE_LARGO_CNAE
        Else
            Return ""
        End If
    End Function

    Public Shared Function CodigoCNAEValido(ByVal cnae As String, ByVal ejercicio As Integer) As Boolean
        Dim ds As DSTJerarquiaAAEE = DameCnaes(ejercicio)
        ' An empty or Nothing code counts as valid, since VB compares Nothing equal to
        ' String.Empty. Any other code is left-padded to four characters, e.g. '112' is looked up
        ' as '0112'.
        If cnae = String.Empty OrElse ds.GEM_JERARQUIA_AAEE.FindByCNAE(cnae.PadLeft(4, "0"c)) IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function TransformarDescripcion(ByVal desc As String) As String
        If desc.Length > 1 Then
            ' 'AGRICULTURA' becomes 'Agricultura'; strings of zero or one character are returned
            ' unchanged.
            Return desc.Substring(0, 1) + desc.Substring(1).ToLower
        Else
            Return desc
        End If
    End Function


    Private Shared Function CargarListaCnaes(ByVal ejercicioMetadatos As Integer) As List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim cod As Integer
        Dim list As New List(Of String)
        Dim ds As DSTJerarquiaAAEE = DameCnaes(ejercicioMetadatos)

        For Each drCnae As DSTJerarquiaAAEE.GEM_JERARQUIA_AAEERow In ds.GEM_JERARQUIA_AAEE.Rows
            ' Converting to Int32 drops leading zeros, so CNAE '0111' starts its line with '111 -
            ' ', while the dotted form below keeps them as '01.11'.
            cod = Convert.ToInt32(drCnae.CNAE)
            sb.Append(cod.ToString)
            sb.Append(" - ")

            ' Jerarquia-europea-que-representa-al-GSECTOR
            If Not drCnae.IsGSECTORNull Then
                sb.Append(drCnae.GSECTOR)
                sb.Append(") ")
                If Not drCnae.IsNOMBRE_LARGO_GSECTORNull Then
                    sb.Append(TransformarDescripcion(drCnae.NOMBRE_LARGO_GSECTOR))
                End If
                sb.Append("|")
            End If

            'Jerarquia-Nacional-que-representa-a-SECTOR
            If Not drCnae.IsSECTORNull Then
                sb.Append(drCnae.SECTOR)
                sb.Append(") ")
                If Not drCnae.IsNOMBRE_LARGO_SECTORNull Then
                    sb.Append(TransformarDescripcion(drCnae.NOMBRE_LARGO_SECTOR))
                End If
                sb.Append("|")
            End If

            ' CNAE
            sb.Append(drCnae.CNAE.Substring(0, 2))
            sb.Append(".")
            ' Splits after the second character, e.g. '0111' becomes '01' + '.' + '11'.
            sb.Append(drCnae.CNAE.Substring(2))
            sb.Append(" : ")
            If Not drCnae.IsNOMBRE_LARGO_CNAENull Then
                sb.Append(TransformarDescripcion(drCnae.NOMBRE_LARGO_CNAE))
            End If

            list.Add(sb.ToString)
            ' Clearing the builder lets one instance be reused for every row.
            sb.Remove(0, sb.Length)
        Next

        Return list

    End Function

    Private Shared Function DameCnaes(ByVal ejercicio As Integer) As DSTJerarquiaAAEE

        Dim sRuta As String = Ficheros.DameRutaMetadatos(ejercicio) & "\JerarquiasAAEE_2009_INE_4.alviLia"
        If htDsCnaes.ContainsKey(sRuta) Then
            Return htDsCnaes(sRuta)
        Else
            ' The file is read as text and passed to BZip2.Decompress before the dataset is built.
            ' A missing or unreadable file throws out of whichever public lookup triggered the
            ' load.
            Dim ds As DSTJerarquiaAAEE = DSTJerarquiaAAEE.CrearDS(BZip2.Decompress(File.ReadAllText(sRuta)))
            htDsCnaes.Add(sRuta, ds)
            Return ds
        End If

    End Function

End Class
