' Yes/no domain with display labels, loaded into a domain table or looked up one value at a time.
Namespace Dominios

    Public Class SiNo

        Public Enum enumSiNo
            ''' <summary>
            ''' Si is -1, the value VB gives for CInt(True), and No is 0, which is what CInt(False)
            ''' gives.
            ''' </summary>
            Si = -1
            No = 0
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumSiNo) As String
            Return CType(Descripciones()(valor), String)
        End Function

        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            ' Si is added first, so the "Sí" row precedes the "No" row in the filled table.
            diccionarioAux.Add(enumSiNo.Si, "Sí")
            diccionarioAux.Add(enumSiNo.No, "No")
            Return diccionarioAux
        End Function


    End Class

End Namespace
