' Reads and writes XBRL footnotes held in the first footnoteLink element of an XmlDocument.
' CarregarNotes walks that element's children. For each locator it takes the id after '#' in its
' href, finds the arcs that start at the locator's label, and joins the text of their target
' resources in ascending arc order into one cached description. DonaTextNota reads that cache.
' AfegeixNodesNota appends a new locator, footnote resource and arc built from a caller key. It
' does not touch the cache, so CarregarNotes must run again before the new note can be read.
Imports System.Xml

Public Class NotesPeu

#Region " Constants "

    Private Const URI_NAMESPACE_LINK As String = "http://www.xbrl.org/2003/linkbase"
    Private Const URI_NAMESPACE_XLINK As String = "http://www.w3.org/1999/xlink"
    Private Const URI_NAMESPACE_XML As String = "http://www.xbrl.org/2003/linkbase"

#End Region

#Region " Variables miembro "

    ''' <summary>
    ''' Maps a note id (the href fragment of a locator) to its joined footnote text. Only
    ''' CarregarNotes fills it.
    ''' </summary>
    Private _llistaNotes As Dictionary(Of String, String)
    ''' <summary>
    ''' The document that is both read and edited in place. Every lookup and every appended node
    ''' goes through it.
    ''' </summary>
    Private _doc As XmlDocument

#End Region

#Region " Constructor "

    Public Sub New(ByVal doc As XmlDocument)

        _doc = doc
        _llistaNotes = New Dictionary(Of String, String)

	End Sub

#End Region

#Region " Métodos publicos "

    ''' <summary>
    ''' The manager must resolve prefixNamespaceLink, otherwise the XPath query cannot run. If no
    ''' footnoteLink exists, the cache is simply left empty.
    ''' </summary>
    Public Sub CarregarNotes(ByVal manager As XmlNamespaceManager, ByVal prefixNamespaceLink As String)

        Dim item As System.Collections.Specialized.NameValueCollection = New System.Collections.Specialized.NameValueCollection()
        ' Clearing first means the cache reflects only the document as it is now, not earlier
        ' loads.
        _llistaNotes.Clear()

        Dim sHRefLocator As String = String.Empty
        Dim descripcion As String = String.Empty
        ' Only the first footnoteLink in document order is read. Any later ones are ignored.
        Dim nodeNotes As XmlNode = _doc.SelectSingleNode("descendant::" & prefixNamespaceLink & ":footnoteLink", manager)
        Dim id_NotePeu As String

        'Si existeixen nodes notes..
        If nodeNotes IsNot Nothing Then

            'Recorregut de tots els elements fills del node 'link'...
            For Each node As XmlNode In nodeNotes.ChildNodes

                ' Comment nodes carry no attributes, so they are skipped. Every other child is
                ' expected to carry an xlink:type attribute.
                If node.NodeType = XmlNodeType.Comment Then
                    'No es fa res
                ElseIf node.Attributes("xlink:type").Value = "locator" Then
                    'Node Locator
                    sHRefLocator = String.Empty
                    ' These are reset for each locator, so a locator with no arcs is stored with
                    ' an empty description.
                    id_NotePeu = String.Empty
                    descripcion = String.Empty
                    'Obtenim el id de la nota
                    sHRefLocator = ObtenirIdNota(node.Attributes("xlink:href").Value)

                    'XLinkLabel del node Locator
                    id_NotePeu = node.Attributes("xlink:label").Value
                    'Buscamos sus recursos: labels
                    Dim listaResources As SortedList(Of Decimal, String) = DonaResourcesOrdenats(nodeNotes, id_NotePeu)
                    'Aunque ahora mismo solo es posible añadir un texto a cada nota
                    'hay que dejarlo preparado por si algún día cambia.

                    If listaResources.Count > 0 Then
                        ' Values(0) is the target of the arc with the lowest order. For example,
                        ' arcs with orders 2 and 1 pointing to r2 and r1 give text(r1) & " " &
                        ' text(r2).
                        Dim labels() As String = listaResources.Values(0).Split("|"c)
                        'La descripción será el primer label que haya valor, se deja el resto preparado para un futuro, no se solicita ahora
                        descripcion = DonaValorResource(nodeNotes, labels(0))
                        'Añadimos al final de la descripcion el texto del resto de labels que haya valor
                        For i = 1 To labels.Length - 1
                            ' Each extra '|'-separated label adds a space plus its text. A label
                            ' with no matching resource still adds the space.
                            descripcion = descripcion & " " & DonaValorResource(nodeNotes, labels(i))
                        Next
                        ' The remaining arcs are appended in ascending order after the first.
                        For j = 1 To listaResources.Count - 1
                            labels = listaResources.Values(j).Split("|"c)
                            For f = 0 To labels.Length - 1
                                descripcion = descripcion & " " & DonaValorResource(nodeNotes, labels(f))
                            Next
                        Next
                    End If

                    ' If two locators share an href id, the first description loaded is kept.
                    If Not _llistaNotes.ContainsKey(sHRefLocator) Then
                        _llistaNotes.Add(sHRefLocator, descripcion)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for an unknown id, and also before any load has filled the cache.
    ''' </summary>
    Public Function DonaTextNota(ByVal idNota As String) As String
        If _llistaNotes Is Nothing Then
            Return String.Empty
        Else
            If _llistaNotes.ContainsKey(idNota) Then
                Return _llistaNotes.Item(idNota)
            Else
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' All names derive from codiClau. For example, "A1" gives the id "id_nota_A1", the href
    ''' "#id_nota_A1", and the labels "label_locator_A1" and "label_resource_A1". If no footnoteLink
    ''' exists, nothing is appended and an empty string is returned.
    ''' </summary>
    Public Function AfegeixNodesNota(ByVal codiClau As String, ByVal textNota As String, ByVal manager As XmlNamespaceManager, ByVal prefixNamespaceLink As String) As String
        Dim idNotaNou As String = String.Empty
        Dim nodeNotes As XmlNode = _doc.SelectSingleNode("descendant::" & prefixNamespaceLink & ":footnoteLink", manager)

        'Si existeixen nodes notes..
        If nodeNotes IsNot Nothing Then

            idNotaNou = "id_nota_" & codiClau

            '------------------------
            '-- Creamos el Locator --
            '------------------------
            Dim nodeRecurs As XmlNode = _doc.CreateNode(XmlNodeType.Element, "link:loc", URI_NAMESPACE_XML)

            Dim nodeAtrib As XmlAttribute = _doc.CreateAttribute("xlink:type", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "locator"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:href", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "#" + idNotaNou
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:label", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "label_locator_" & codiClau
            nodeRecurs.Attributes.Append(nodeAtrib)

            ' Nodes go at the end of the footnoteLink in a fixed order: locator, footnote, arc.
            nodeNotes.AppendChild(nodeRecurs)

            '-------------------------------
            '-- Creamos el recurso (nota) --
            '-------------------------------

            nodeRecurs = _doc.CreateNode(XmlNodeType.Element, "link:footnote", URI_NAMESPACE_XML)
            ' Setting InnerText stores the note as plain text, so markup characters are escaped
            ' rather than parsed.
            nodeRecurs.InnerText = textNota

            nodeAtrib = _doc.CreateAttribute("xlink:type", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "resource"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:label", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "label_resource_" & codiClau
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:role", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "http://www.xbrl.org/2003/role/footnote"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xml:lang")
            nodeAtrib.Value = "es"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeNotes.AppendChild(nodeRecurs)

            '-------------------------
            '-- Relación de arco L --
            '-------------------------
            nodeRecurs = _doc.CreateNode(XmlNodeType.Element, "link:footnoteArc", URI_NAMESPACE_XML)

            nodeAtrib = _doc.CreateAttribute("xlink:type", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "arc"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:arcrole", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "http://www.xbrl.org/2003/arcrole/fact-footnote"
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:from", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "label_locator_" & codiClau
            nodeRecurs.Attributes.Append(nodeAtrib)

            nodeAtrib = _doc.CreateAttribute("xlink:to", URI_NAMESPACE_XLINK)
            nodeAtrib.Value = "label_resource_" & codiClau
            nodeRecurs.Attributes.Append(nodeAtrib)

            ' The order is written with a dot. DonaResourcesOrdenats converts it to the current
            ' culture's decimal separator when reading it back.
            nodeAtrib = _doc.CreateAttribute("order")
            nodeAtrib.Value = "1.0"
            nodeRecurs.Attributes.Append(nodeAtrib)
            ' The arc's from and to match the two labels set above, which is how CarregarNotes
            ' later links the locator to this footnote.
            nodeNotes.AppendChild(nodeRecurs)

        End If

        Return idNotaNou
    End Function

#End Region

#Region " Métodos privados "

    ''' <summary>
    ''' Returns the segment after the first '#', so "doc#id_nota_A1" gives "id_nota_A1". An href
    ''' with no '#' makes index 1 out of range and throws.
    ''' </summary>
    Private Function ObtenirIdNota(ByVal sHRef As String) As String
        Return sHRef.Split("#"c)(1)
    End Function

    ''' <summary>
    ''' Collects, keyed by their parsed order, the xlink:to of every arc whose xlink:from equals
    ''' fromBuscar. SortedList keeps the keys ascending, which sets the order of the text in
    ''' CarregarNotes.
    ''' </summary>
    Private Function DonaResourcesOrdenats(ByVal nodeNotes As XmlNode, ByVal fromBuscar As String) As SortedList(Of Decimal, String)
        Dim dict As New SortedList(Of Decimal, String)
        Dim _to As String
        Dim orden As Decimal
        Dim separador As String = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If nodeNotes IsNot Nothing Then
            For Each node As XmlNode In nodeNotes.ChildNodes
                If node.NodeType = XmlNodeType.Comment Then
                    'No es fa res
                ElseIf node.Attributes("xlink:type").Value = "arc" Then
                    Dim from As String = node.Attributes("xlink:from").Value
                    _to = node.Attributes("xlink:to").Value
                    If from = fromBuscar Then
                        ' The order attribute is written with a dot, so the dot is swapped for the
                        ' current culture's decimal separator before CDec parses it. For
                        ' example, "1.0" becomes "1,0" under a comma culture.
                        orden = CDec(node.Attributes("order").Value.Replace(".", separador))
                        ' An arc whose order repeats an earlier one is dropped, so only the first
                        ' target found for each order is used.
                        If Not dict.ContainsKey(orden) Then
                            dict.Add(orden, _to)
                        End If
                    End If
                End If
            Next
        End If

        Return dict
    End Function

    ''' <summary>
    ''' Returns the text of the first resource whose label matches, or an empty string when none
    ''' matches.
    ''' </summary>
    Private Function DonaValorResource(ByVal nodeNotes As XmlNode, ByVal label As String) As String
        For Each node As XmlNode In nodeNotes.ChildNodes
            If node.NodeType = XmlNodeType.Comment Then
                'No es fa res
            ElseIf node.Attributes("xlink:type").Value = "resource" Then
                If node.Attributes("xlink:label").Value = label Then
                    Return node.InnerText
                End If
            End If
        Next
        Return String.Empty
    End Function

#End Region

End Class
