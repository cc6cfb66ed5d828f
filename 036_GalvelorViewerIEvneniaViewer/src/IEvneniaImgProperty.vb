''' <summary>
''' Width and height pair that IEvneniaImgViewer exposes as EvneniaImgProperty.
''' </summary>
Public Interface IEvneniaImgProperty
    Property Width() As Integer
    Property Height() As Integer

End Interface
