Imports System.IO
Imports System.Xml.Linq

Namespace Global.Galvelor.InlineXbrl

    ''' <summary>
    ''' Lee un documento XHTML con XBRL en línea (iXBRL): las taxonomías que referencia
    ''' (link:schemaRef) y los hechos etiquetados (ix:nonFraction, ix:nonNumeric).
    ''' </summary>
    Public Class InlineXbrlTransformer

        Private Const NS_LINK As String = "http://www.xbrl.org/2003/linkbase"
        Private Const NS_XLINK As String = "http://www.w3.org/1999/xlink"

        Private ReadOnly _schemaRefs As New List(Of String)
        Private ReadOnly _facts As New List(Of KeyValuePair(Of String, String))

        Public ReadOnly Property SchemaRefs As IReadOnlyList(Of String)
            Get
                Return _schemaRefs
            End Get
        End Property

        ''' <summary>Concepto y valor de cada hecho, en el orden del documento.</summary>
        Public ReadOnly Property Facts As IReadOnlyList(Of KeyValuePair(Of String, String))
            Get
                Return _facts
            End Get
        End Property

        ''' <summary>
        ''' Lee el documento; un XHTML mal formado lanza XmlException.
        ''' </summary>
        Public Sub Transform(ByVal documento As Stream)
            _schemaRefs.Clear()
            _facts.Clear()
            Dim doc As XDocument = XDocument.Load(documento)
            For Each el As XElement In doc.Descendants()
                If el.Name.NamespaceName = NS_LINK AndAlso el.Name.LocalName = "schemaRef" Then
                    Dim href As XAttribute = el.Attribute(XName.Get("href", NS_XLINK))
                    If href IsNot Nothing Then _schemaRefs.Add(href.Value)
                ElseIf el.Name.NamespaceName.StartsWith("http://www.xbrl.org/") AndAlso el.Name.NamespaceName.EndsWith("/inlineXBRL") AndAlso
                       (el.Name.LocalName = "nonFraction" OrElse el.Name.LocalName = "nonNumeric") Then
                    _facts.Add(New KeyValuePair(Of String, String)(CStr(el.Attribute("name")), el.Value))
                End If
            Next
        End Sub

    End Class

End Namespace
