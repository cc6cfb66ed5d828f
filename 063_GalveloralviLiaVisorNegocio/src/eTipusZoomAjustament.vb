''' <summary>
''' NewElement accepts either this fit mode or an explicit factor.
''' </summary>
Public Enum eTipusZoomAjustament
    NoAjustar
    Amplada
    Alcada
    Millor
    ' Other spellings used by the viewer
    Cap = NoAjustar
    CapAjustament = NoAjustar
    NoAdaptar = NoAjustar
    ZoomNormal = NoAjustar
    AjustarAmplada = Amplada
    AjustarAlcada = Alcada
    AjustarPagina = Millor
End Enum
