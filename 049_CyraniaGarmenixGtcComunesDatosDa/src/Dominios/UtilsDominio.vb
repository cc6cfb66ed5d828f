' Copies each dictionary pair into a new table row in insertion order, with the key in column 0
' and the label in column 1.
Namespace Dominios

    Public Class UtilsDominio

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable, ByVal descripciones As System.Collections.Specialized.ListDictionary)
            Dim listDicEnu As IDictionaryEnumerator = descripciones.GetEnumerator
            Dim rowNueva As DataRow

            listDicEnu.Reset()
            While listDicEnu.MoveNext
                rowNueva = tabla.NewRow
                ' Requires at least two columns, and column 0 must accept the boxed enum key.
                rowNueva.Item(0) = listDicEnu.Key
                rowNueva.Item(1) = listDicEnu.Value
                tabla.Rows.Add(rowNueva)
            End While
            ' Marks the added rows Unchanged, so later change tracking does not report them as
            ' inserts.
            tabla.AcceptChanges()
        End Sub

    End Class

End Namespace
