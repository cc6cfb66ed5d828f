''' <summary>
''' Option values; the rotate, flip, zoom and fit sets are taken by IEvneniaImgViewer members, and a
''' later name assigned to an earlier member is an alias with the same number.
''' </summary>
Public Enum EvneniaImgRotateMode
    R90 = 90
    R180 = 180
    R270 = 270
    Rotate90 = R90
    Rotate180 = R180
    Rotate270 = R270
End Enum


Public Enum EvneniaImgFlipMode As Integer
    FlipVertical = 0
    ''' <summary>
    ''' Implicitly 1, one past FlipVertical.
    ''' </summary>
    FlipHoritzontal
    Flip_Horizontal = FlipHoritzontal
    Flip_Vertical = FlipVertical
End Enum

Public Enum EvneniaImgZoomMode
    ZoomIn
    ZoomOut
    Normal
End Enum


Public Enum EvneniaImgFitMode As Integer
    BestFit
    FitWidth
    FitHeight
    Stretch
    Normal
End Enum

Public Enum EvneniaImgInteractMode As Integer
    None
    Pan
    CenterAt
    ZoomTo
    Region
    ZoomSelection
    ScrollbarsImg
    pointer
    ''' <summary>
    ''' Alias of ZoomTo, so both equal 3.
    ''' </summary>
    Zoom = ZoomTo
End Enum


Public Enum eTipusMilloraTiff
    HQBicubic
    HQBilinear
    Low
    Biv = HQBicubic
    Bili = HQBilinear
    Alta = Low
End Enum
