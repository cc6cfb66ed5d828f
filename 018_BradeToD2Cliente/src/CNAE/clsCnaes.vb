' Loads a per-year activity-code hierarchy from a BZip2-compressed file in the application folder
' and answers lookups against it: a code's long name, whether a code exists, and a list of
' formatted display lines. DameCnaes is the only loader; every public function goes through it.
' Both loaded datasets and built lists are kept in shared dictionaries for the life of the
' process.
Imports Galvelor.GARRATRA.Zip
Imports System.IO
Imports System.Text
Imports BradeTo.D2.DataSetsCDRom.Metadatos

Namespace CNAE
Public Class clsCnaes

    ''' <summary>
    ''' Keyed by the full file path, so each year folder is decompressed only once.
    ''' </summary>
    Private Shared htDsCnaes As New Dictionary(Of String, DSTJerarquiaAAEE)
    ''' <summary>
    ''' Callers get the cached list instance itself, so changes they make to it persist for later
    ''' calls.
    ''' </summary>
    Private Shared htListaCnaes As New Dictionary(Of Integer, List(Of String))

    Public Shared Function DameListaCnaes(ByVal ejercicioMetadatos As Integer) As List(Of String)
        If htListaCnaes.ContainsKey(ejercicioMetadatos) Then
            Return htListaCnaes(ejercicioMetadatos)
        Else
            Dim lLista As List(Of String) = CargarListaCnaes(ejercicioMetadatos)
            htListaCnaes.Add(ejercicioMetadatos, lLista)
            Return lLista
        End If
    End Function

    Public Shared Function DameDescripcion(ByVal cnae As String, ByVal ejercicio As Integer) As String
        Dim dsCnaes As DSTJerarquiaAAEE = DameCnaes(ejercicio)
        ' The code is looked up exactly as given, with no zero-padding, unlike CodigoCNAEValido.
        If Not dsCnaes.GEM_JERARQUIA_AAEE.FindByCNAE(cnae) Is Nothing Then
            Return dsCnaes.GEM_JERARQUIA_AAEE.FindByCNAE(cnae).NOMBRE_LARGO_CNAE
        Else
            Return ""
        End If
    End Function

    Public Shared Function CodigoCNAEValido(ByVal cnae As String, ByVal ejercicio As Integer) As Boolean
        Dim dsCnaes As DSTJerarquiaAAEE = DameCnaes(ejercicio)
        ' An empty code counts as valid. Shorter codes are left-padded to four digits, so "111" is
        ' looked up as "0111".
        If cnae = String.Empty OrElse Not dsCnaes.GEM_JERARQUIA_AAEE.FindByCNAE(cnae.PadLeft(4, "0"c)) Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function TransformarDescripcion(ByVal desc As String) As String
        ' "AGRICULTURA" becomes "Agricultura"; strings of length 0 or 1 are returned unchanged.
        If desc.Length > 1 Then
            Return desc.Substring(0, 1) + desc.Substring(1).ToLower
        Else
            Return desc
        End If
    End Function

    Private Shared Function CargarListaCnaes(ByVal ejercicioMetadatos As Integer) As List(Of String)
        Dim cnae As Integer
        Dim dsCnaes As DSTJerarquiaAAEE
        Dim sb As New StringBuilder
        Dim lista As New List(Of String)

        dsCnaes = DameCnaes(ejercicioMetadatos)

        For Each row As DSTJerarquiaAAEE.GEM_JERARQUIA_AAEERow In dsCnaes.GEM_JERARQUIA_AAEE.Rows
            ' Converting to an integer drops leading zeros, so code "0111" gives a line like "111
            ' - G) Name|S) Name|01.11 : Name".
            cnae = Convert.ToInt32(row.CNAE)
            sb.Append(cnae.ToString)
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

            'meto un punto para los 2 primeros digitos del cnae
            sb.Append(row.CNAE.Substring(0, 2))
            sb.Append(".")
            sb.Append(row.CNAE.Substring(2))
            sb.Append(" : ")

            If Not row.IsNOMBRE_LARGO_CNAENull Then
                sb.Append(TransformarDescripcion(row.NOMBRE_LARGO_CNAE))
            End If

            'meto en la lista el codigo del cnae-nombre
            lista.Add(sb.ToString)
            'limpio el stringbuilder
            sb.Remove(0, sb.Length)
        Next
        Return lista
    End Function

    Private Shared Function DameCnaes(ByVal ejercicio As Integer) As DSTJerarquiaAAEE
        ' The file name is fixed; only the "Metadatos" folder suffix changes with the year.
        Dim rutaFicheroMetadatos As String = My.Application.Info.DirectoryPath + "\Metadatos" & ejercicio & "\JerarquiasAAEE_2009_INE_4.alviLia"
        If htDsCnaes.ContainsKey(rutaFicheroMetadatos) Then
            Return htDsCnaes(rutaFicheroMetadatos)
        Else
            ' If reading or decompressing fails, the exception propagates and nothing is cached,
            ' so the next call tries again.
            Dim dsCnaes As DSTJerarquiaAAEE = DSTJerarquiaAAEE.CrearDS(BZip2.Decompress(File.ReadAllText(rutaFicheroMetadatos)))
            htDsCnaes.Add(rutaFicheroMetadatos, dsCnaes)
            Return dsCnaes
        End If
    End Function

End Class
End Namespace
