''' <summary>
''' NewElement accepts either this fit mode or an explicit factor.
''' </summary>
Public Enum eTipusZoomAjustament
    NoAjustar
    Amplada
    Alcada
    Millor
End Enum
