' Adds bookmarks and page decoration to a PDF through iTextSharp page events. When a chapter
' starts, it adds an outline entry; when each page ends, it draws an optional watermark image and
' an optional full-page background colour. The public fields set the watermark and background, and
' each OnEndPage call reads them again.
Imports iTextSharp

Public Class CabeceraPiePag
    Inherits iTextSharp.text.pdf.PdfPageEventHelper

    Dim total As iTextSharp.text.pdf.PdfTemplate
    Dim Helv As iTextSharp.text.pdf.BaseFont
    Dim header As iTextSharp.text.Phrase

    Public marcaAgua As iTextSharp.text.Image
    Public marcaAgua_x As Integer
    Public marcaAgua_y As Integer
    Public marcaAgua_width As Integer
    Public marcaAgua_height As Integer

    Public colorFonsR As Integer
    Public colorFonsG As Integer
    Public colorFonsB As Integer
    ''' <summary>
    ''' Background filling stays off until this is set True.
    ''' </summary>
    Public colorFons As Boolean = False


    Public Overrides Sub OnChapter(ByVal writer As text.pdf.PdfWriter, _
                       ByVal document As text.Document, _
                       ByVal paragraphPosition As Single, _
                       ByVal title As text.Paragraph)
        Dim cb As iTextSharp.text.pdf.PdfContentByte = writer.DirectContentUnder
        Dim dest As New iTextSharp.text.pdf.PdfDestination(iTextSharp.text.pdf.PdfDestination.FITBV)
        ' The outline attaches itself to the root outline when constructed, so the chapter
        ' bookmark exists without storing the object.
        Dim etiqueta As New iTextSharp.text.pdf.PdfOutline(cb.RootOutline, dest, title)
    End Sub

    Public Sub New()
    End Sub

    ' we override the onOpenDocument method
    Public Overrides Sub OnOpenDocument(ByVal writer As text.pdf.PdfWriter, ByVal doc As text.Document)
    End Sub

    ' we override the onEndPage method
    Public Overrides Sub OnEndPage(ByVal writer As text.pdf.PdfWriter, ByVal doc As text.Document)
        Dim cb As iTextSharp.text.pdf.PdfContentByte


        'marca agua

        cb = writer.DirectContent
        If Not marcaAgua Is Nothing Then

            marcaAgua.SetAbsolutePosition(Me.marcaAgua_x, Me.marcaAgua_y)
            ' ScaleToFit keeps the aspect ratio, so a 400x200 image in a 100x100 box becomes
            ' 100x50.
            marcaAgua.ScaleToFit(Me.marcaAgua_width, Me.marcaAgua_height)
            cb.AddImage(Me.marcaAgua)

        End If

        'fons

        cb = writer.DirectContentUnder

        If Me.colorFons = True Then

            Dim rect As iTextSharp.text.Rectangle = doc.PageSize
            cb.SetColorFill(New iTextSharp.text.BaseColor(colorFonsR, colorFonsG, colorFonsB))
            cb.Rectangle(rect.Left, rect.Bottom, rect.Width, rect.Height)
            cb.Fill()

        End If

    End Sub

End Class
