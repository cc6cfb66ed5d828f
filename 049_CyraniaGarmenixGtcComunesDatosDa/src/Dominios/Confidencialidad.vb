' Defines five confidentiality levels and their display labels, loads them as code/label rows into
' a domain table, and returns a single label on request.
Namespace Dominios

    Public Class Confidencialidad

        Public Enum enumConfidencialidad
            MuyAlto = 0
            Alto = 1
            Normal = 2
            Bajo = 3
            MuyBajo = 4
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumConfidencialidad) As String
            ' An undefined enum value is not a key, so the lookup and this function both return
            ' Nothing.
            Return CType(Descripciones()(valor), String)
        End Function

        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            ' The entries are added in code order, from 0 for MuyAlto to 4 for MuyBajo. LlenaTabla
            ' keeps that order, so table rows run from the highest level to the lowest.
            diccionarioAux.Add(enumConfidencialidad.MuyAlto, "Muy alto")
            diccionarioAux.Add(enumConfidencialidad.Alto, "Alto")
            diccionarioAux.Add(enumConfidencialidad.Normal, "Normal")
            diccionarioAux.Add(enumConfidencialidad.Bajo, "Bajo")
            diccionarioAux.Add(enumConfidencialidad.MuyBajo, "Muy bajo")
            Return diccionarioAux
        End Function


    End Class

End Namespace
