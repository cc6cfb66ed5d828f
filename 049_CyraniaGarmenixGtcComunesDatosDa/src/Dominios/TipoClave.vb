' Defines the data types a key can have, with their labels, used to fill a domain table or to
' describe a single type.
Namespace Dominios

    Public Class TipoClave

        Public Enum enumTipoClave
            Texto = 0
            Entero = 1
            CIFNIF = 2
            Fecha = 3
            ''' <summary>
            ''' The Real member is labelled "Decimal" below, so display text differs from the member
            ''' name.
            ''' </summary>
            Real = 4
        End Enum

        Friend Shared Sub LlenaTabla(ByRef tabla As DataTable)
            UtilsDominio.LlenaTabla(tabla, Descripciones)
        End Sub

        Public Shared Function Descripcion(ByVal valor As enumTipoClave) As String
            ' Returns Nothing for an integer cast to this enum that has no defined member.
            Return CType(Descripciones()(valor), String)
        End Function

        Private Shared Function Descripciones() As System.Collections.Specialized.ListDictionary
            Dim diccionarioAux As New System.Collections.Specialized.ListDictionary
            diccionarioAux.Add(enumTipoClave.Texto, "Texto")
            diccionarioAux.Add(enumTipoClave.Entero, "Entero")
            ' CIFNIF is shown to users with a slash as "CIF/NIF".
            diccionarioAux.Add(enumTipoClave.CIFNIF, "CIF/NIF")
            diccionarioAux.Add(enumTipoClave.Fecha, "Fecha")
            diccionarioAux.Add(enumTipoClave.Real, "Decimal")
            Return diccionarioAux
        End Function


    End Class

End Namespace
