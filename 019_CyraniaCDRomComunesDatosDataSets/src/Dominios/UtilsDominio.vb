' Loads a DataTable from key/value pairs, one row per dictionary entry.
Imports System.Collections.Specialized
Imports System.Data

Namespace Dominios
    Public Class UtilsDominio
        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable, ByVal descripciones As ListDictionary)
            Dim de As IDictionaryEnumerator = descripciones.GetEnumerator()
            de.Reset()
            While de.MoveNext
                ' The table's first two columns receive the key and the value, so it needs at
                ' least two compatible columns.
                Dim dr As DataRow = tabla.NewRow()
                dr(0) = de.Key
                dr(1) = de.Value
                tabla.Rows.Add(dr)
            End While
            ' Marks the rows Unchanged, so the loaded data does not count as pending additions.
            tabla.AcceptChanges()
        End Sub
    End Class
End Namespace
