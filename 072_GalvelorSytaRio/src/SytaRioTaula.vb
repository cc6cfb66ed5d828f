' Builds a PDF in memory that holds one long seven-column table and writes the finished bytes to a
' file. InicializarPDF creates the stream, document and writer, and registers a CabeceraPiePagina
' as the page event before opening the document. That order matters because opening fires
' OnOpenDocument, and each finished page then fires OnEndPage, which draws a header phrase and a
' page number. crearTablExemple supplies the table, and iText spreads its rows over as many pages
' as needed.
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class SytaRioTaula

    Private Shared docPdf As iTextSharp.text.Document
    Private Shared pdfMS As System.IO.MemoryStream
    Private Shared Property BaseColor As iTextSharp.text.BaseColor

    Private Shared CBpdf As iTextSharp.text.pdf.PdfContentByte
    Private Shared wtr As iTextSharp.text.pdf.PdfWriter

    Public Shared Sub InicializarPDF()
        Try

            pdfMS = New System.IO.MemoryStream()
            docPdf = New iTextSharp.text.Document(PageSize.A4)
            ' Creamos el objeto PdfWriter
            wtr = PdfWriter.GetInstance(docPdf, pdfMS)

            ' Asks viewers to show pages side by side in two columns, with odd-numbered pages on
            ' the left.
            wtr.ViewerPreferences = iTextSharp.text.pdf.PdfWriter.PageLayoutTwoColumnLeft

            Dim CabeceraYPiePagina As New CabeceraPiePagina()
            ' Opcionalmente decimos que funcion actúa como manejador de eventos
            wtr.PageEvent = CabeceraYPiePagina

            docPdf.Open()
            docPdf.Add(crearTablExemple())
            docPdf.NewPage()
            ' Close finishes the PDF inside pdfMS. ToArray still works on a closed MemoryStream,
            ' so the complete bytes are read after this call.
            docPdf.Close()
            System.IO.File.WriteAllBytes("C:\Galvelor\SytaRio\SytaRio\Proves\taula.pdf", pdfMS.ToArray())
        Catch ex As Exception
            Throw
        End Try

    End Sub
    Private Shared Function crearTablExemple() As PdfPTable


        ' Creating a Table
        Dim table As PdfPTable
        ' Seven relative widths that sum to 16. For example, the Titol column gets 5/16 of the
        ' full page width.
        Dim widths = New Single(6) {}
        widths.SetValue(2, 0)
        widths.SetValue(1, 1)
        widths.SetValue(2, 2)
        widths.SetValue(5, 3)
        widths.SetValue(1, 4)
        widths.SetValue(3, 5)
        widths.SetValue(2, 6)
        table = New PdfPTable(widths)
        table.WidthPercentage = 100
        table.DefaultCell.UseAscender = True
        table.DefaultCell.UseDescender = True

        Dim cellFont As Font
        ' ========================================================================
        ' Cabecera de la tabla
        ' ========================================================================
        cellFont = New Font()
        cellFont.Color = BaseColor.WHITE
        Dim cellHeader = New PdfPCell(New Phrase("Capçalera de la taula", cellFont))

        ' Color de fondo del primer header
        cellHeader.BackgroundColor = BaseColor.BLACK
        cellHeader.HorizontalAlignment = Element.ALIGN_CENTER
        ' expandimos cell a 7 columnas
        cellHeader.Colspan = 7
        table.AddCell(cellHeader)

        ' Color de fondo para el resto del header
        table.DefaultCell.BackgroundColor = BaseColor.LightGray

        'Rellenamos el interior del header
        For i As Integer = 0 To 0
            table.AddCell("lloc")
            table.AddCell("Hora")
            table.AddCell("hora")
            table.AddCell("Titol")
            table.AddCell("Any")
            table.AddCell("Directors")
            table.AddCell("Pais")
        Next

        ' ========================================================================
        ' Footer de la tabla
        ' ========================================================================
        cellFont = New Font()
        cellFont.Color = BaseColor.DarkGray

        Dim cellFooter = New PdfPCell(New Phrase("Peu de la taula.", cellFont))
        ' Expandimos el footer a 7 columnas
        cellFooter.BackgroundColor = BaseColor.ORANGE
        cellFooter.HorizontalAlignment = Element.ALIGN_CENTER
        cellFooter.Colspan = 7
        table.AddCell(cellFooter)
        ' Restauramos el color de fondo
        table.DefaultCell.BackgroundColor = Nothing

        ' The three rows added so far are the black title row, the label row and the orange footer
        ' row. With FooterRows = 1, the first two rows repeat at the top of every page and the
        ' third repeats at the bottom.
        table.HeaderRows = 3
        table.FooterRows = 1

        ' Adds 401 data rows, from 0 through 400, of seven cells each. Each row's date and time
        ' are read at the moment it is added.
        For i As Integer = 0 To 400
            table.AddCell("lloc" & i.ToString)
            table.AddCell(DateString.ToString)
            table.AddCell(Now.ToString)
            table.AddCell("Titol" & i.ToString)
            table.AddCell("2010")
            table.AddCell("director")
            table.AddCell("pais")
        Next

        Return table
    End Function

End Class

Public Class CabeceraPiePagina
    Inherits PdfPageEventHelper

    Dim total As PdfTemplate
    Dim helv As BaseFont

    Private header As Phrase
    Public Sub New()
        header = New Phrase("Capçalera")
    End Sub

    ' Se crea una plantilla para la información del número total de páginas.
    Public Overrides Sub OnOpenDocument(writer As PdfWriter, doc As Document)
        Try
            total = writer.DirectContent.CreateTemplate(100, 100)
            total.BoundingBox.GetRectangle(100.0F, 100.0F)
            helv = BaseFont.CreateFont("Helvetica", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' Se crea el texto del número de página
    Public Overrides Sub OnEndPage(writer As PdfWriter, doc As Document)

        Dim cb As PdfContentByte = writer.DirectContent
        If doc.PageNumber > 0 Then
            ' With A4 and 36-point margins, the x position is (559 - 36) / 2 + 36 = 297.5, the
            ' page centre. The text sits 10 points above the top margin.
            ColumnText.ShowTextAligned(cb, Element.ALIGN_CENTER, header, (doc.Right - doc.Left) / 2 + doc.LeftMargin, doc.Top + 10, 0)
            cb.SaveState()
            Dim pie1 As New Phrase("Pàgina " & writer.PageNumber & " ")

            ' The page number is centred on the right margin edge, 10 points below the bottom
            ' margin.
            ColumnText.ShowTextAligned(cb, Element.ALIGN_CENTER, pie1, doc.Right, doc.Bottom - 10, 0)
            cb.RestoreState()
        End If
    End Sub
End Class
