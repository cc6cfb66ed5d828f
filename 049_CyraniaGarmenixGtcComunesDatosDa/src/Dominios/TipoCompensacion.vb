' Defines the compensation scopes and their labels, used to fill a domain table or to describe a
' single scope.
Namespace Dominios

    Public Class TipoCompensacion

        ''' <summary>
        ''' The enum is named enumTipoCompensacionClave, not after the class, so callers must use
        ''' this name.
        ''' </summary>
        Public Enum enumTipoCompensacionClave
            Grupo = 0
            General = 1
            Repositorio = 2
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumTipoCompensacionClave) As String
            ' An undefined value is not a key, so this function returns Nothing.
            Return CType(Descripciones()(valor), String)
        End Function

        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            ' Grupo is displayed as "Grupos Empresariales", not by its member name.
            diccionarioAux.Add(enumTipoCompensacionClave.Grupo, "Grupos Empresariales")
            diccionarioAux.Add(enumTipoCompensacionClave.General, "General")
            diccionarioAux.Add(enumTipoCompensacionClave.Repositorio, "Repositorio")
            Return diccionarioAux
        End Function

    End Class

End Namespace
