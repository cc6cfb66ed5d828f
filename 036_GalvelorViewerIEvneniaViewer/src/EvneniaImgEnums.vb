''' <summary>
''' Selectors for IEvneniaImgHelper.CreateHelper: ProviderAssembly picks the assembly to load and
''' ProviderType the class inside it, with matching members sharing the values 0 to 4.
''' </summary>
Public Enum ProviderAssembly As Integer
    EvneniaImgViewer_Net11 = 0
    EvneniaImgViewer_Net20 = 1
    EvneniaImgViewer_LT145 = 2
    EvneniaImgViewer_LT145077 = 3
    EvneniaImgViewer_LT1500 = 4
End Enum

Public Enum ProviderType As Integer
    EvneniaImgHelper_Net11 = 0
    EvneniaImgHelper_Net20 = 1
    EvneniaImgHelper_LT145 = 2
    EvneniaImgHelper_LT145077 = 3
    EvneniaImgHelper_LT1500 = 4
End Enum

Public Enum Lang
    Castellano
    Catalan
    Ingles

End Enum
