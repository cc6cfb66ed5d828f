''' <summary>
''' A second IEvneniaImgViewerPlugin implementation, shaped like the LT145 one: the WorkCompleted
''' event plus parameterless GetImg and SetImg.
''' </summary>
Public Class EvneniaImgViewerPlugin_ScaleToGrey_Net
    Implements IEvneniaImgViewerPlugin


    Public Event WorkCompleted As EventHandler Implements IEvneniaImgViewerPlugin.WorkCompleted


    Public Sub GetImg() Implements IEvneniaImgViewerPlugin.GetImg

    End Sub

    Public Sub SetImg() Implements IEvneniaImgViewerPlugin.SetImg

    End Sub
End Class
