Imports Galvelor.alviLia.Expresions
Public Enum eTipusMovimentCamps
    Seguent
    Anterior
    ProximitatAmunt
    ProximitatAvall
    ProximitatDreta
    ProximitatEsquerra
End Enum

''' <summary>
''' NoAccio means the move changed nothing; the page values tell the caller to switch pages.
''' </summary>
Public Enum eResultatMovimentCamps
    NoAccio
    CampCanviat
    PaginaSeguent
    PaginaAnterior
    UltimaPagina
    PrimeraPagina
End Enum
