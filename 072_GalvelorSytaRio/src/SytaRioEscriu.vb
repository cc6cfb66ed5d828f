' Draws one word on a new one-page PDF and saves it: the public AfegirParaula has the private
' overload render the page into a MemoryStream, parses those bytes with PdfReader, then writes
' them to the given path.
Imports iTextSharp
Imports System.Drawing

Public Class SytaRioEscriu

    Public Shared Function AfegirParaula(ByVal pdf As String, ByVal paraula As String, ByVal rect As Rectangle) As Int32
        Try
            Dim doc As New iTextSharp.text.Document
            Dim ms As IO.MemoryStream = AfegirParaula(doc, paraula, rect)
            Dim pdfPag As New iTextSharp.text.pdf.PdfReader(ms.ToArray)
            pdfPag.Close()

            'guardem el fitxer
            IO.File.WriteAllBytes(pdf, ms.ToArray)

            ' Success always returns 0, and any failure is rethrown with its original stack trace.
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Shared Function AfegirParaula(ByRef doc As iTextSharp.text.Document, ByVal paraula As String, ByVal rect As Rectangle) As IO.MemoryStream
        Try
            Dim p As New IO.MemoryStream
            ' GetInstance must bind the writer to doc and p before doc.Open, so that the page
            ' content is written into p.
            Dim pdfWr As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, p)
            Dim contingut As iTextSharp.text.pdf.PdfContentByte
            doc.Open()

            contingut = pdfWr.DirectContent
            contingut.BeginText()
            ' The Rectangle's X and Y are used as PDF points, and PDF's origin is bottom-left, so
            ' Top is the distance from the bottom of the page.
            contingut.MoveText(rect.Left, rect.Top)

            ' Cp1250 sets how the characters of paraula are encoded in the 8-point Times-Roman
            ' text.
            Dim font As iTextSharp.text.pdf.BaseFont = iTextSharp.text.pdf.BaseFont.CreateFont("Times-Roman", "Cp1250", True)
            contingut.SetFontAndSize(font, 8)

            contingut.ShowText(paraula)
            contingut.EndText()
            contingut.FillStroke()

            ' Closing the document completes the PDF bytes in p, which the caller then reads with
            ' ToArray.
            doc.Close()

            Return p
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
