' Enumerations for node kinds, numbered from Raiz = 1, and aggregate kinds, numbered from CBA = 0.
Namespace Dominios
    Public Class Agregados
        Public Enum eTipoNodo
            Raiz = 1
            GrupoListados
            GrupoListadosUsuario
            ListadoLibre
            Listado
            Graficos
            Cuestionarios
            ListadoUsuario
        End Enum

        Public Enum eTipoAgregado
            CBA = 0
            CBB
            Coberturas
            Menf
            CBI
        End Enum
    End Class
End Namespace
