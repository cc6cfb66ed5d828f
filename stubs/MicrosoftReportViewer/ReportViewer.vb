' Sustituto de Microsoft.Reporting.WinForms (ReportViewer), que no se puede obtener ni corre en Mono.
' LocalReport lee el .rdlc incrustado en el ensamblado que lo pide y Render("PDF") pinta con
' iTextSharp, en su posición, cada Textbox (valor literal o =Parameters!X.Value, con tamaño, negrita,
' color y alineación de su estilo) y cada Image (bytes de un parámetro en Base64) del cuerpo del
' informe. No hay conjuntos de datos, expresiones ni otros formatos.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits Control

        Private _local As New LocalReport()

        Public ReadOnly Property LocalReport As LocalReport
            Get
                Return _local
            End Get
        End Property

        Public Sub Reset()
            _local = New LocalReport()
        End Sub
    End Class

    Public Class ReportParameter
        Public Sub New(ByVal Name As String, ByVal Value As String)
            Me.Name = Name
            Me.Value = Value
        End Sub
        Public Property Name As String
        Public Property Value As String
    End Class

    Public Class Warning
        Public Property Message As String
    End Class

    Public Class LocalReport
        Private _recurso As String
        Private _ensamblado As Assembly
        Private ReadOnly _parametros As New Dictionary(Of String, String)

        ''' <summary>Como el original, el recurso se busca en el ensamblado que asigna la propiedad.</summary>
        Public Property ReportEmbeddedResource As String
            Get
                Return _recurso
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(ByVal value As String)
                _recurso = value
                _ensamblado = Assembly.GetCallingAssembly()
            End Set
        End Property

        ''' <summary>
        ''' The body is empty in this stub, so calling it reprocesses nothing; the real
        ''' LocalReport.Refresh reprocesses the report.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        Public Sub SetParameters(ByVal Parametros As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In Parametros
                _parametros(p.Name) = p.Value
            Next
        End Sub

        Public Function Render(ByVal Formato As String, ByVal DeviceInfo As String, ByRef MimeType As String, ByRef Encoding As String, ByRef Extension As String, ByRef Streams As String(), ByRef Warnings As Warning()) As Byte()
            ' Any format other than PDF throws NotSupportedException here, whereas the real
            ' LocalReport also renders formats such as Excel, Word and Image.
            If Formato.ToUpperInvariant() <> "PDF" Then Throw New NotSupportedException(Formato)
            Dim informe As XElement
            Using s As Stream = _ensamblado.GetManifestResourceStream(_recurso)
                If s Is Nothing Then Throw New InvalidOperationException("No existe el informe " & _recurso)
                informe = XElement.Load(s)
            End Using
            Dim ns As XNamespace = informe.Name.Namespace
            Dim margenIzq As Single = Medida(informe.Element(ns + "LeftMargin"))
            Dim margenSup As Single = Medida(informe.Element(ns + "TopMargin"))
            Dim pagina As New Rectangle(Medida(informe.Element(ns + "PageWidth")), Medida(informe.Element(ns + "PageHeight")))

            Using ms As New MemoryStream()
                Dim documento As New Document(pagina, 0, 0, 0, 0)
                Dim escritor As PdfWriter = PdfWriter.GetInstance(documento, ms)
                documento.Open()
                Dim cb As PdfContentByte = escritor.DirectContent
                For Each item As XElement In informe.Element(ns + "Body").Element(ns + "ReportItems").Elements()
                    Dim x As Single = margenIzq + Medida(item.Element(ns + "Left"))
                    Dim arriba As Single = pagina.Height - margenSup - Medida(item.Element(ns + "Top"))
                    Dim ancho As Single = Medida(item.Element(ns + "Width"))
                    Dim alto As Single = Medida(item.Element(ns + "Height"))
                    Dim contenido As String = ValorDe(CStr(item.Element(ns + "Value")))
                    If item.Name.LocalName = "Image" Then
                        If contenido = String.Empty Then Continue For
                        Dim imagen As Image = Image.GetInstance(Convert.FromBase64String(contenido))
                        imagen.ScaleToFit(ancho, alto)
                        imagen.SetAbsolutePosition(x, arriba - imagen.ScaledHeight)
                        cb.AddImage(imagen)
                    ElseIf item.Name.LocalName = "Textbox" Then
                        Dim estilo As XElement = item.Element(ns + "Style")
                        Dim tamanio As Single = If(estilo?.Element(ns + "FontSize") Is Nothing, 10, Medida(estilo.Element(ns + "FontSize")))
                        Dim negrita As Boolean = CStr(estilo?.Element(ns + "FontWeight")) = "Bold"
                        Dim color As BaseColor = BaseColor.Black
                        If estilo?.Element(ns + "Color") IsNot Nothing Then
                            Dim c As Drawing.Color = Drawing.ColorTranslator.FromHtml(CStr(estilo.Element(ns + "Color")))
                            color = New BaseColor(c.R, c.G, c.B)
                        End If
                        Dim alineacion As Integer = Element.ALIGN_LEFT
                        Select Case CStr(estilo?.Element(ns + "TextAlign"))
                            Case "Center" : alineacion = Element.ALIGN_CENTER
                            Case "Right" : alineacion = Element.ALIGN_RIGHT
                        End Select
                        Dim columna As New ColumnText(cb)
                        columna.SetSimpleColumn(New Phrase(contenido, New Font(Font.HELVETICA, tamanio, If(negrita, Font.BOLD, Font.NORMAL), color)), x, arriba - alto, x + ancho, arriba, tamanio * 1.2F, alineacion)
                        columna.Go()
                    End If
                Next
                documento.Close()
                MimeType = "application/pdf"
                Encoding = String.Empty
                Extension = "pdf"
                Streams = New String() {}
                ' Warnings always come back empty here, unlike the real Render, which returns the
                ' warnings raised while processing the report.
                Warnings = New Warning() {}
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>Un valor que empieza por = toma el del parámetro que nombra (Parameters!X.Value); otro es literal.</summary>
        Private Function ValorDe(ByVal Expresion As String) As String
            If Expresion Is Nothing Then Return String.Empty
            If Not Expresion.StartsWith("=") Then Return Expresion
            Dim m As Match = Regex.Match(Expresion, "Parameters!(\w+)\.Value")
            If m.Success AndAlso _parametros.ContainsKey(m.Groups(1).Value) Then Return _parametros(m.Groups(1).Value)
            ' Any expression other than Parameters!X.Value renders as an empty string here, while
            ' the real report evaluates it. A parameter that was never set also renders empty,
            ' whereas the real LocalReport stops processing when a report parameter has no value.
            Return String.Empty
        End Function

        ''' <summary>Medidas del RDLC (cm, mm, in, pt) en puntos.</summary>
        Private Shared Function Medida(ByVal Nodo As XElement) As Single
            If Nodo Is Nothing Then Return 0
            Dim texto As String = Nodo.Value.Trim()
            Dim numero As Single = Single.Parse(texto.Substring(0, texto.Length - 2), CultureInfo.InvariantCulture)
            Select Case texto.Substring(texto.Length - 2)
                Case "cm" : Return numero * 72 / 2.54F
                Case "mm" : Return numero * 72 / 25.4F
                Case "in" : Return numero * 72
                Case Else : Return numero
            End Select
        End Function
    End Class

End Namespace
