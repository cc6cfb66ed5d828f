' Declares the display contract that IEvneniaImgHelper.GetEvneniaImgViewer returns: an Img
' property, plus fit, zoom, rotate, flip and crop operations driven by the EvneniaImg mode enums.
' FitImgPrint prepares an image against a PrintDocument, and events report image change, crop,
' rotate, flip and go-to.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing


Public Interface IEvneniaImgViewer

    Event ImageChanged As EventHandler
    Event ImageCrop()
    Event ImageRotate()
    Event ImageFlip()
    Event GoToImage As EventHandler

    Property FitInicial() As EvneniaImgFitMode
    Property Zoom() As EvneniaImgZoomMode
    Property Img() As System.Drawing.Image
    Function FitImgPrint(ByVal TractarImgBNenImpresion As Boolean, ByVal m_PrintDocument As PrintDocument) As Drawing.Image
    Property EvneniaImgProperty() As IEvneniaImgProperty
    Property SelectedRectangle() As Rectangle

    ''' <summary>
    ''' Returns an untyped ArrayList, so callers must cast its items.
    ''' </summary>
    Function FitTo(ByVal FitMode As EvneniaImgFitMode, ByVal X As Integer, ByVal Y As Integer) As ArrayList
    Sub Rotate(ByVal RotateMode As EvneniaImgRotateMode)
    Sub ZoomTo(ByVal ZoomStype As EvneniaImgZoomMode)
    Sub FlipTo(ByVal FlipMode As EvneniaImgFlipMode)
    Sub Crop(ByVal rRect As Rectangle)
    Function ImatgeZoom(ByVal X As Double, ByVal Y As Double, ByVal Width As Double, ByVal Height As Double) As System.Drawing.Image


End Interface
