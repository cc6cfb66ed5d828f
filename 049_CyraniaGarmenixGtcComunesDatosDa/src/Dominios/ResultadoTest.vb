' Defines the evaluation states of a test result with their labels, used both to fill a domain
' table and to describe a single value.
Namespace Dominios

    Public Class ResultadoTest

        Public Enum enumResultadoTest
            NoEvaluada = 0
            Incumplida = 1
            Cumplida = 2
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumResultadoTest) As String
            Return CType(Descripciones()(valor), String)
        End Function

        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            ' The insertion order is not numeric order: the rows come out as 0 "No evaluada", 2
            ' "Cumplida", 1 "Incumplida", because LlenaTabla follows insertion order.
            diccionarioAux.Add(enumResultadoTest.NoEvaluada, "No evaluada")
            diccionarioAux.Add(enumResultadoTest.Cumplida, "Cumplida")
            diccionarioAux.Add(enumResultadoTest.Incumplida, "Incumplida")
            Return diccionarioAux
        End Function


    End Class

End Namespace
