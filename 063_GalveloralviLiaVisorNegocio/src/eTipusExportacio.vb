' Lists the image export formats; TiffDiz has the same value as TiffDithering.
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Expresions


Public Enum eTipusExportacio
    Tiff
    TiffDithering
    Png
    TiffDiz = TiffDithering
End Enum
