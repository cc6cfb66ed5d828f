''' <summary>
''' Kind of a navigation-tree node code, as MiroRen's NodArbreNavegacio.CodiNode2TipusNode reports it.
''' </summary>
Public Enum eTipusFragmentsNode
    Inexistent = -1
    Arrel = 0
    fragmentPagina = 1
End Enum
