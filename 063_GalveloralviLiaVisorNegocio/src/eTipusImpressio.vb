''' <summary>
''' Selects preview, print dialog or direct printing.
''' </summary>
Public Enum eTipusImpressio
    VistaPrevia
    DialegImpressio
    Directa
    ' Other spellings used by the viewer and its hosts
    AmbDialeg = DialegImpressio
    Dialog = DialegImpressio
    DirecteTransformadaTipoImpresion = Directa
End Enum
