' Defines the aggregation kinds, maps each to its display label, and fills a domain table with
' code/label rows through UtilsDominio.LlenaTabla.
Namespace Dominios

    Public Class Agregados

        Public Enum enumAgregados
            Acumulable = 0
            NoAcumulable = 1
            Porcentaje = 2
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumAgregados) As String
            ' The lookup is keyed by the boxed enum value. A value outside the enum matches no
            ' key, so the ListDictionary returns Nothing and so does this function.
            Return CType(Descripciones()(valor), String)
        End Function

        ''' <summary>
        ''' Builds a new dictionary on every call; entries are enumerated in the order they are
        ''' added.
        ''' </summary>
        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            diccionarioAux.Add(enumAgregados.Acumulable, "Acumulable")
            diccionarioAux.Add(enumAgregados.NoAcumulable, "No acumulable")
            diccionarioAux.Add(enumAgregados.Porcentaje, "Porcentaje")
            Return diccionarioAux
        End Function


    End Class

End Namespace
