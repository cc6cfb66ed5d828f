''' <summary>
''' Selects preview, print dialog or direct printing.
''' </summary>
Public Enum eTipusImpressio
    VistaPrevia
    DialegImpressio
    Directa
End Enum
