''' <summary>
''' Contract for viewer plugins: parameterless GetImg and SetImg plus WorkCompleted.
''' </summary>
Public Interface IEvneniaImgViewerPlugin
    Event WorkCompleted As EventHandler

    Sub GetImg()
    Sub SetImg()
End Interface
