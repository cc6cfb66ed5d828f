' Implements IEvneniaImgViewerPlugin, so a caller holding that interface can call GetImg and
' SetImg and subscribe to WorkCompleted.
Imports System.Drawing.Imaging



Public Class EvneniaImgViewerPlugin_ScaleToGrey_LT145
    Implements IEvneniaImgViewerPlugin

    Public Event WorkCompleted As EventHandler Implements IEvneniaImgViewerPlugin.WorkCompleted

    Public Sub GetImg() Implements IEvneniaImgViewerPlugin.GetImg
        
    End Sub

    Public Sub SetImg() Implements IEvneniaImgViewerPlugin.SetImg

    End Sub

End Class
