Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

''' <summary>
''' Las operaciones sobre la imagen que muestra el visor (Img): ajuste, zoom, giro, volteo,
''' recorte, trozo para la ventana de zoom e imagen para imprimir. Giro, volteo y recorte dejan
''' una imagen nueva en Img y lo avisan con su evento.
''' </summary>
Public Class EvneniaImgViewer_Net20
    Implements IEvneniaImgViewer

    Public Event ImageChanged As EventHandler Implements IEvneniaImgViewer.ImageChanged
    Public Event ImageCrop() Implements IEvneniaImgViewer.ImageCrop
    Public Event ImageRotate() Implements IEvneniaImgViewer.ImageRotate
    Public Event ImageFlip() Implements IEvneniaImgViewer.ImageFlip
    Public Event GoToImage As EventHandler Implements IEvneniaImgViewer.GoToImage

    Private _img As Image

    Public Property FitInicial As EvneniaImgFitMode = EvneniaImgFitMode.BestFit Implements IEvneniaImgViewer.FitInicial
    Public Property Zoom As EvneniaImgZoomMode = EvneniaImgZoomMode.Normal Implements IEvneniaImgViewer.Zoom
    Public Property EvneniaImgProperty As IEvneniaImgProperty = New EvneniaImgProperty_Net20 Implements IEvneniaImgViewer.EvneniaImgProperty
    Public Property SelectedRectangle As Rectangle Implements IEvneniaImgViewer.SelectedRectangle

    Public Property Img As Image Implements IEvneniaImgViewer.Img
        Get
            Return _img
        End Get
        Set(ByVal value As Image)
            _img = value
            If value IsNot Nothing Then
                EvneniaImgProperty.Width = value.Width
                EvneniaImgProperty.Height = value.Height
            End If
            RaiseEvent ImageChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Factores de escala X e Y (índices 0 y 1) para mostrar Img en un área de X por Y.</summary>
    Public Function FitTo(ByVal FitMode As EvneniaImgFitMode, ByVal X As Integer, ByVal Y As Integer) As ArrayList Implements IEvneniaImgViewer.FitTo
        Dim fx As Double = X / _img.Width
        Dim fy As Double = Y / _img.Height
        Select Case FitMode
            Case EvneniaImgFitMode.BestFit
                fx = Math.Min(fx, fy)
                fy = fx
            Case EvneniaImgFitMode.FitWidth
                fy = fx
            Case EvneniaImgFitMode.FitHeight
                fx = fy
            Case EvneniaImgFitMode.Normal
                fx = 1
                fy = 1
        End Select
        Return New ArrayList From {fx, fy}
    End Function

    Public Sub Rotate(ByVal RotateMode As EvneniaImgRotateMode) Implements IEvneniaImgViewer.Rotate
        Dim bmp As New Bitmap(_img)
        Select Case RotateMode
            Case EvneniaImgRotateMode.R90
                bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Case EvneniaImgRotateMode.R180
                bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
            Case EvneniaImgRotateMode.R270
                bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End Select
        Img = bmp
        RaiseEvent ImageRotate()
    End Sub

    ''' <summary>ZoomIn y ZoomOut escalan Img por 1,2; Normal la deja como está.</summary>
    Public Sub ZoomTo(ByVal ZoomStype As EvneniaImgZoomMode) Implements IEvneniaImgViewer.ZoomTo
        Zoom = ZoomStype
        Dim f As Double = If(ZoomStype = EvneniaImgZoomMode.ZoomIn, 1.2, If(ZoomStype = EvneniaImgZoomMode.ZoomOut, 1 / 1.2, 1))
        If f <> 1 Then Img = Copia(_img, CInt(_img.Width * f), CInt(_img.Height * f), InterpolationMode.HighQualityBicubic)
    End Sub

    Public Sub FlipTo(ByVal FlipMode As EvneniaImgFlipMode) Implements IEvneniaImgViewer.FlipTo
        Dim bmp As Bitmap = CType(_img.Clone(), Bitmap)
        If FlipMode = EvneniaImgFlipMode.FlipHoritzontal Then
            bmp.RotateFlip(RotateFlipType.RotateNoneFlipX)
        Else
            bmp.RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If
        Img = bmp
        RaiseEvent ImageFlip()
    End Sub

    ''' <summary>Recorta Img al rectángulo (en píxeles de Img), limitado a la imagen.</summary>
    Public Sub Crop(ByVal rRect As Rectangle) Implements IEvneniaImgViewer.Crop
        Img = Trozo(rRect)
        SelectedRectangle = rRect
        RaiseEvent ImageCrop()
    End Sub

    ''' <summary>El trozo de Img que empieza en (X, Y), de Width por Height como mucho.</summary>
    Public Function ImatgeZoom(ByVal X As Double, ByVal Y As Double, ByVal Width As Double, ByVal Height As Double) As Image Implements IEvneniaImgViewer.ImatgeZoom
        Return Trozo(New Rectangle(CInt(X), CInt(Y), CInt(Width), CInt(Height)))
    End Function

    Private Function Trozo(ByVal r As Rectangle) As Bitmap
        r.Intersect(New Rectangle(0, 0, _img.Width, _img.Height))
        Dim bmp As New Bitmap(Math.Max(1, r.Width), Math.Max(1, r.Height))
        If _img.HorizontalResolution > 0 AndAlso _img.VerticalResolution > 0 Then bmp.SetResolution(_img.HorizontalResolution, _img.VerticalResolution)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.DrawImage(_img, New Rectangle(0, 0, r.Width, r.Height), r, GraphicsUnit.Pixel)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Img ajustada, sin deformar, al área imprimible de la página del documento (en centésimas de
    ''' pulgada, que es como la dibuja PrintPage). Con TractarImgBNenImpresion se reduce con
    ''' interpolación bicúbica, que pasa una imagen en blanco y negro a grises (scale to gray).
    ''' </summary>
    Public Function FitImgPrint(ByVal TractarImgBNenImpresion As Boolean, ByVal m_PrintDocument As PrintDocument) As Image Implements IEvneniaImgViewer.FitImgPrint
        Dim ps As PageSettings = m_PrintDocument.DefaultPageSettings
        Dim ancho As Integer = ps.Bounds.Width - ps.Margins.Left - ps.Margins.Right
        Dim alto As Integer = ps.Bounds.Height - ps.Margins.Top - ps.Margins.Bottom
        Dim f As Double = Math.Min(ancho / _img.Width, alto / _img.Height)
        Dim modo As InterpolationMode = If(TractarImgBNenImpresion, InterpolationMode.HighQualityBicubic, InterpolationMode.Default)
        Return Copia(_img, CInt(_img.Width * f), CInt(_img.Height * f), modo)
    End Function

End Class
