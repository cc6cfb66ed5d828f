' Defines the directions for moving between fields and the possible outcomes of such a move. Each
' later member is an alias that shares an earlier member's value, so GrupPosat equals CampCanviat
' and code cannot tell the two apart.
Imports Galvelor.alviLia.Expresions
Public Enum eTipusMovimentCamps
    Seguent
    Anterior
    ProximitatAmunt
    ProximitatAvall
    ProximitatDreta
    ProximitatEsquerra
    ' Other spellings used by the viewer
    Amunt = ProximitatAmunt
    Avall = ProximitatAvall
    Cap_Dreta = ProximitatDreta
    Cap_Esquerra = ProximitatEsquerra
End Enum

Public Enum eResultatMovimentCamps
    NoAccio
    CampCanviat
    PaginaSeguent
    PaginaAnterior
    UltimaPagina
    PrimeraPagina
    ' Other spellings used by the viewer
    GrupPosat = CampCanviat
    IntentCanviPagina = PaginaSeguent
    IntentCanviPaginaRetroces = PaginaAnterior
    IntentMoureCampSeguentCapDalt = UltimaPagina
    IntentMoureCampAnteriorCapAmunt = PrimeraPagina
End Enum
