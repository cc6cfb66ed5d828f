' Escribe las plantillas del acuse de recibo que rellena clsAcuseRecibo: una página con los campos
' de formulario cEjercicio, cFecha, cHora y cFicheros.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Module GenerarAcuses

    ''' <summary>
    ''' The output folder is the first argument, or the current directory when none is given; the
    ''' two templates differ only in title and year label.
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim carpeta As String = If(args.Length > 0, args(0), ".")
        Escribir(Path.Combine(carpeta, "AcuseReciboCBA.pdf"), "Cuestionario anual (CBA)", "Ejercicio:")
        Escribir(Path.Combine(carpeta, "AcuseReciboCBT.pdf"), "Cuestionario trimestral (CBT)", "Ejercicio y trimestre:")
    End Sub

    Private Sub Escribir(ByVal fichero As String, ByVal cuestionario As String, ByVal etiquetaEjercicio As String)
        Dim doc As New Document(PageSize.A4)
        ' FileMode.Create overwrites an existing template of the same name.
        Using fs As New FileStream(fichero, FileMode.Create)
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New Paragraph("Acuse de recibo", New Font(Font.HELVETICA, 18, Font.BOLD)))
            doc.Add(New Paragraph(cuestionario, New Font(Font.HELVETICA, 12)))
            doc.Add(New Paragraph("Se han recibido los ficheros del cuestionario que se indican.", New Font(Font.HELVETICA, 10)))
            ' Labels are drawn at absolute positions on the direct content, outside the paragraph
            ' flow.
            Dim cb As PdfContentByte = writer.DirectContent
            Dim etiquetas As String() = {etiquetaEjercicio, "Fecha:", "Hora:", "Ficheros:"}
            Dim campos As String() = {"cEjercicio", "cFecha", "cHora", "cFicheros"}
            ' Rows step down 30 points: y is 680, 650, 620 and 590.
            Dim y As Single = 680
            For i As Integer = 0 To campos.Length - 1
                cb.BeginText()
                cb.SetFontAndSize(BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.WINANSI, False), 10)
                cb.SetTextMatrix(60, y + 5)
                cb.ShowText(etiquetas(i))
                cb.EndText()
                ' Fields span y to y+18; cFicheros, the last row, grows downward instead, so at
                ' y=590 it covers 488 to 608 and overlaps no other row.
                Dim alto As Single = If(campos(i) = "cFicheros", 120, 18)
                Dim tf As New TextField(writer, New Rectangle(190, y - alto + 18, 540, y + 18), campos(i))
                tf.FontSize = 10
                If campos(i) = "cFicheros" Then tf.Options = TextField.MULTILINE
                writer.AddAnnotation(tf.GetTextField())
                y -= 30
            Next
            ' The document is closed inside Using, so the PDF is finished before the stream is
            ' disposed.
            doc.Close()
        End Using
    End Sub

End Module
