Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Expresions
Imports Galvelor.alviLia.NetTramitBaseInterfaces


''' <summary>
''' Output formats offered for exporting pages.
''' </summary>
Public Enum eTipusExportacio
    Tiff
    TiffDithering
    Png
End Enum
