' Wraps an XmlDocument whose top element is ConfiguracionXML and stores settings as child
' elements, most of which hold their value in a 'valor' attribute. Lookups use '//' XPath paths,
' which search the whole document instead of only the root's direct children, while
' Modificado(XmlNode) looks only at direct children. Writes go through CrearNodo and
' GestionarAtributo, so each new node is created by the same document it is appended to.
' XMLConfigArbol and XMLConfigRejilla replace whole sections for tree and grid state, and the grid
' variant writes column settings (ConstruirNodoStyles) and reads them back (AplicarColumnStyles)
' with matching defaults.
Imports System.Xml
Namespace Persistencia.ConfiguracionXML
    Public Class XMLConfig
        ''' <summary>
        ''' The wrapped document; when passed into the constructor it is kept by reference, so every
        ''' change made here is visible to the caller that supplied it.
        ''' </summary>
        Private XMLDoc As XmlDocument
        Const KNombrRaiz As String = "ConfiguracionXML"
        ''' <summary>
        ''' Starts a document whose only content is the ConfiguracionXML element, which Raiz later
        ''' finds.
        ''' </summary>
        Public Sub New()
            XMLDoc = New XmlDocument()
            Dim nd As XmlNode
            nd = CrearNodo(KNombrRaiz)
            XMLDoc.AppendChild(nd)
        End Sub
        ''' <summary>
        ''' Wraps an existing document without copying it; if it has no top-level ConfiguracionXML
        ''' element, Raiz falls back to a detached node.
        ''' </summary>
        Public Sub New(ByVal config As XmlDocument)
            XMLDoc = config
        End Sub
        Public ReadOnly Property DocumentoXML() As XmlDocument
            Get
                Return XMLDoc
            End Get
        End Property
        Private Function CrearAtributo(ByVal nombre As String, ByVal valor As String) As XmlAttribute
            Dim att As XmlAttribute = XMLDoc.CreateAttribute(nombre)
            att.InnerText = valor
            Return att
        End Function
        Public Sub InsertarRol(ByVal nuevoRol As String)
            Dim n As XmlNode

            ' The '//' path finds a Rol element at any depth; only when none exists is one
            ' appended under the root, so repeated calls overwrite one value instead of adding
            ' elements.
            n = Raiz.SelectSingleNode("//Rol")
            If n Is Nothing Then
                n = CrearNodo("Rol")
                Raiz.AppendChild(n)
            End If
            GestionarAtributo(n, "valor", nuevoRol)
        End Sub
        Public Function Buscar(ByVal campo As String) As String
            Return Buscar(campo, "")
        End Function
        ''' <summary>
        ''' Returns the 'valor' attribute of the first element named campo at any depth, or defecto
        ''' when there is none; campo is pasted into an XPath expression, so it must be a valid
        ''' element name.
        ''' </summary>
        Public Function Buscar(ByVal campo As String, ByVal defecto As String) As String
            Dim n As XmlNode

            n = Me.Raiz.SelectSingleNode("//" & campo)
            If n Is Nothing Then
                Return defecto
            Else
                ' A matching element without a 'valor' attribute makes the indexer return Nothing,
                ' and this line then throws.
                Return n.Attributes("valor").InnerText()
            End If
        End Function
        ''' <summary>
        ''' Returns an empty string when no Rol element exists; clsPersistente compares this against
        ''' the agent's role.
        ''' </summary>
        Friend Function BuscarRol() As String
            Return Buscar("Rol")
        End Function
        ''' <summary>
        ''' Creates the element on first use and afterwards only updates its 'valor', e.g.
        ''' Insertar("Ancho","10") then Insertar("Ancho","12") leaves one Ancho element with valor
        ''' 12.
        ''' </summary>
        Public Sub Insertar(ByVal campo As String, ByVal valor As String)
            Dim n As XmlNode

            n = Raiz.SelectSingleNode("//" & campo)
            If n Is Nothing Then
                n = CrearNodo(campo)
                Me.Raiz.AppendChild(n)
            End If
            GestionarAtributo(n, "valor", valor)
        End Sub
        ''' <summary>
        ''' Treats an absent element as changed; otherwise compares the stored 'valor' text with
        ''' valor as strings.
        ''' </summary>
        Public Function Modificado(ByVal campo As String, ByVal valor As String) As Boolean
            Dim n As XmlNode

            n = Me.Raiz.SelectSingleNode("//" & campo)
            If n Is Nothing Then
                Return True
            End If
            If n.Attributes("valor").InnerText() = valor Then
                Return False
            Else
                Return True
            End If
        End Function
        Public Function Modificado(ByVal nodoModificado As XmlNode) As Boolean
            Dim nodoDocumento As XmlNode

            If nodoModificado Is Nothing Then
                Return True
            End If
            ' This path has no '//', so only a direct child of the root with the same name is
            ' compared, and the whole serialized XML, attributes and children included, must match
            ' for the result to be False.
            nodoDocumento = Raiz.SelectSingleNode(nodoModificado.Name)

            If Not nodoDocumento Is Nothing Then
                Return nodoDocumento.OuterXml <> nodoModificado.OuterXml
            Else
                Return nodoModificado.OuterXml <> ""
            End If
        End Function
        ''' <summary>
        ''' Returns an element owned by XMLDoc but not yet attached; callers must append it
        ''' themselves.
        ''' </summary>
        Protected Friend Function CrearNodo(ByVal nombre As String) As XmlNode
            Return XMLDoc.CreateNode(XmlNodeType.Element, nombre, XMLDoc.NamespaceURI)
        End Function
        ''' <summary>
        ''' Adds the attribute if absent or overwrites its text if present; a Nothing node is
        ''' ignored.
        ''' </summary>
        Protected Friend Sub GestionarAtributo(ByVal n As XmlNode, ByVal nombre As String, ByVal valor As String)
            Dim att As XmlAttribute
            If n Is Nothing Then
                'no se hace nada
            Else
                If n.Attributes(nombre) Is Nothing Then
                    att = CrearAtributo(nombre, valor)
                    n.Attributes.Append(att)
                Else
                    n.Attributes(nombre).InnerText = valor
                End If
            End If
        End Sub
        Protected ReadOnly Property Raiz() As XmlNode
            Get
                ' The path has no '//', so it only matches the document's top element; when that
                ' is missing, a new element named nombreraiz is returned without being attached,
                ' so appends to it do not reach DocumentoXML.
                Dim n As XmlNode = XMLDoc.SelectSingleNode(KNombrRaiz)
                If n Is Nothing Then
                    Return CrearNodo("nombreraiz")
                End If
                Return n
            End Get
        End Property

    End Class

    Public NotInheritable Class XMLConfigArbol
        Inherits XMLConfig
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal config As XmlDocument)
            MyBase.new(config)
        End Sub
        Friend Sub InsertarNodos(ByVal ndNodo As XmlNode)
            Dim nodoExist As XmlNode

            ' A previous Nodos element is removed before appending so it is not kept beside the
            ' new one; RemoveChild needs the found element to be a direct child of the root, and
            ' ndNodo must come from this same document.
            nodoExist = Raiz.SelectSingleNode("//Nodos")
            If Not nodoExist Is Nothing Then
                Raiz.RemoveChild(nodoExist)
            End If
            Raiz.AppendChild(ndNodo)
        End Sub
        Friend Sub InsertarNodosAbiertos(ByVal ndNodo As XmlNode)
            Dim nodoExist As XmlNode

            nodoExist = Raiz.SelectSingleNode("//NodosAbiertos")
            If Not nodoExist Is Nothing Then
                Raiz.RemoveChild(nodoExist)
            End If
            Raiz.AppendChild(ndNodo)
        End Sub

        Friend Sub InsertarNodoSeleccionado(ByVal node As XmlNode)
            Dim nodoExist As XmlNode

            nodoExist = Raiz.SelectSingleNode("//NodoSeleccionado")
            If Not nodoExist Is Nothing Then
                Raiz.RemoveChild(nodoExist)
            End If
            ' A Nothing node only clears the previous selection, leaving no NodoSeleccionado
            ' section.
            If Not node Is Nothing Then
                Raiz.AppendChild(node)
            End If
        End Sub

    End Class

    Public NotInheritable Class XMLConfigRejilla
        Inherits XMLConfig
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal config As XmlDocument)
            MyBase.new(config)
        End Sub

        ''' <summary>
        ''' Columns are matched to saved entries by Nombre; columns with no saved entry stay
        ''' untouched and saved entries for unknown names are skipped, while two columns with the
        ''' same Nombre make Hashtable.Add throw.
        ''' </summary>
        Friend Sub AplicarColumnStyles(ByVal Columnas As Rejilla.IColumna())
            Dim nombre As String
            Dim nodes As XmlNodeList
            Dim ht As System.Collections.Hashtable
            Dim contador As Integer
            Dim style As Rejilla.IColumna
            ht = New System.Collections.Hashtable()

            For Each itemCol As Rejilla.IColumna In Columnas
                ht.Add(itemCol.Nombre, itemCol)
            Next
            contador = 0
            ' Document order of the saved entries becomes display order, counting only matched
            ' entries: saved C, X, A where X is unknown gives C order 0 and A order 1.
            nodes = Raiz.SelectNodes("//GridColumnStyleView")
            For Each n As XmlNode In nodes
                nombre = n.Attributes("nombre").InnerText
                If ht.ContainsKey(nombre) Then
                    style = CType(ht(nombre), Rejilla.IColumna)
                    ' Missing attributes restore the defaults that ConstruirNodoStyles leaves out:
                    ' empty tooltip, visibility enabled, visible.
                    If n.Attributes("tooltip") IsNot Nothing Then
                        style.Descripcion = n.Attributes("tooltip").InnerText
                    Else
                        style.Descripcion = ""
                    End If
                    If n.Attributes("habilitarVisibilidad") IsNot Nothing Then
                        style.HabilitarVisibilidad = CBool(n.Attributes("habilitarVisibilidad").InnerText)
                    Else
                        style.HabilitarVisibilidad = True
                    End If
                    If n.Attributes("visible") IsNot Nothing Then
                        style.Visible = CBool(n.Attributes("visible").InnerText)
                    Else
                        style.Visible = True
                    End If
                    ' Width and header keep the column's current value when absent; an empty
                    ' header then falls back to the column name.
                    If n.Attributes("ancho") IsNot Nothing Then
                        style.Ancho = CInt(n.Attributes("ancho").InnerText)
                    End If
                    If n.Attributes("headertext") IsNot Nothing Then
                        style.Cabecera = n.Attributes("headertext").InnerText
                    End If
                    If style.Cabecera = "" Then
                        style.Cabecera = style.Nombre()
                    End If
                    ' Grouping sub-settings are only read when a grouping level is stored;
                    ' otherwise all three are reset to no grouping.
                    If n.Attributes("nivelAgrupacion") IsNot Nothing Then
                        style.NivelAgrupacion = CInt(n.Attributes("nivelAgrupacion").InnerText)
                        If n.Attributes("ordenDescAgrupacion") IsNot Nothing Then
                            style.OrdenDescAgrupacion = CBool(n.Attributes("ordenDescAgrupacion").InnerText)
                        Else
                            style.OrdenDescAgrupacion = False
                        End If
                        If n.Attributes("itemSeleccionAgrupacion") IsNot Nothing Then
                            style.ItemSeleccionAgrupacion = n.Attributes("itemSeleccionAgrupacion").InnerText
                        Else
                            style.ItemSeleccionAgrupacion = ""
                        End If
                    Else
                        style.NivelAgrupacion = 0
                        style.OrdenDescAgrupacion = (False)
                        style.ItemSeleccionAgrupacion = ""
                    End If
                    style.OrdenVisualizacion = (contador)
                    contador = contador + 1
                End If
            Next
            ht = Nothing
        End Sub
        ''' <summary>
        ''' Replaces the previous RejillaColumnas section with one rebuilt from the columns; the
        ''' found section must be a direct child of the root for RemoveChild to accept it.
        ''' </summary>
        Friend Sub InsertarColumnStyles(ByVal columnas As Rejilla.IColumna())
            Dim columnsNode As XmlNode
            columnsNode = Raiz.SelectSingleNode("//RejillaColumnas")
            If Not columnsNode Is Nothing Then
                Raiz.RemoveChild(columnsNode)
            End If
            Raiz.AppendChild(Me.ConstruirNodoStyles(columnas))
        End Sub
        ''' <summary>
        ''' Always writes nombre, ancho and headertext, and the other attributes only when they
        ''' differ from the defaults AplicarColumnStyles assumes; Nothing entries are skipped.
        ''' Example: a visible, ungrouped column with no tooltip gets just the three attributes.
        ''' </summary>
        Private Function ConstruirNodoStyles(ByVal columnas As Rejilla.IColumna()) As XmlNode
            Dim nodo, nodeStyle As XmlNode
            nodo = CrearNodo("RejillaColumnas")
            For Each itmColStyle As Rejilla.IColumna In columnas
                If Not itmColStyle Is Nothing Then
                    nodeStyle = CrearNodo("GridColumnStyleView")
                    GestionarAtributo(nodeStyle, "nombre", itmColStyle.Nombre)
                    GestionarAtributo(nodeStyle, "ancho", itmColStyle.Ancho.ToString())
                    GestionarAtributo(nodeStyle, "headertext", itmColStyle.Cabecera)
                    If itmColStyle.Descripcion <> "" Then
                        GestionarAtributo(nodeStyle, "tooltip", itmColStyle.Descripcion)
                    End If
                    If Not itmColStyle.HabilitarVisibilidad Then
                        GestionarAtributo(nodeStyle, "habilitarVisibilidad", itmColStyle.HabilitarVisibilidad().ToString())
                    End If
                    If Not itmColStyle.Visible() Then
                        GestionarAtributo(nodeStyle, "visible", itmColStyle.Visible().ToString())
                    End If
                    If itmColStyle.NivelAgrupacion() > 0 Then
                        GestionarAtributo(nodeStyle, "nivelAgrupacion", itmColStyle.NivelAgrupacion().ToString)
                        If itmColStyle.OrdenDescAgrupacion Then
                            GestionarAtributo(nodeStyle, "ordenDescAgrupacion", itmColStyle.OrdenDescAgrupacion.ToString)
                        End If
                        ' Written even when empty once a grouping level exists.
                        GestionarAtributo(nodeStyle, "itemSeleccionAgrupacion", itmColStyle.ItemSeleccionAgrupacion)
                    End If
                    nodo.AppendChild(nodeStyle)
                End If
            Next
            Return nodo
        End Function
        ''' <summary>
        ''' Compares the stored section with a freshly built one by InnerXml text, so attribute
        ''' order and values must both match; sections saved by InsertarColumnStyles use the same
        ''' builder and so the same order.
        ''' </summary>
        Friend Function ModificadoColumnStyle(ByVal columnas As Rejilla.IColumna()) As Boolean
            Dim nodoDocumento, nodeNueva As XmlNode
            nodoDocumento = Raiz.SelectSingleNode("//RejillaColumnas")
            nodeNueva = Me.ConstruirNodoStyles(columnas)

            ' With nothing stored, an empty new section (no columns, or only Nothing entries)
            ' counts as unchanged; with something stored, an empty new section counts as changed.
            If nodoDocumento Is Nothing Then
                If nodeNueva Is Nothing Then
                    Return False
                ElseIf nodeNueva.InnerXml = "" Then
                    Return False
                Else
                    Return True
                End If
            Else
                If nodeNueva Is Nothing Then
                    Return True
                ElseIf nodeNueva.InnerXml = "" Then
                    Return True
                ElseIf nodeNueva.InnerXml = nodoDocumento.InnerXml Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Function

        Friend Sub InsertarNodosAbiertos(ByVal node As XmlNode)
            Dim nodoExist As XmlNode
            nodoExist = Raiz.SelectSingleNode("//NodosAbiertos")
            If Not nodoExist Is Nothing Then
                Raiz.RemoveChild(nodoExist)
            End If
            If Not node Is Nothing Then
                Raiz.AppendChild(node)
            End If
        End Sub

        ''' <summary>
        ''' Returns the first NodoAbierto inside NodosAbiertos, not the container itself, or Nothing
        ''' when there is none.
        ''' </summary>
        Friend Function BuscarNodosAbiertos() As XmlNode
            Return Raiz.SelectSingleNode("//NodosAbiertos/NodoAbierto")
        End Function

        Public Function BuscarFiltrosAntiguos() As List(Of String)
            Dim lista As System.Collections.Generic.List(Of String)
            lista = New List(Of String)
            ' Entries without a 'filtro' attribute are skipped, so the list can be shorter than
            ' the number of FiltroAntiguo elements.
            For Each nodo As XmlNode In (Raiz.SelectNodes("//FiltroAntiguo"))
                If nodo.Attributes("filtro") IsNot Nothing Then
                    lista.Add(nodo.Attributes("filtro").InnerText)
                End If
            Next
            Return lista
        End Function

        Public Sub InsertarFiltrosAntiguos(ByVal lista As List(Of String))
            Dim nodoFiltros, nodoFiltro As XmlNode
            nodoFiltros = Raiz.SelectSingleNode("//FiltrosAntiguos")
            If Not nodoFiltros Is Nothing Then
                Raiz.RemoveChild(nodoFiltros)
            End If
            ' Rebuilt from scratch on every call; an empty list still writes an empty
            ' FiltrosAntiguos element, which BuscarFiltrosAntiguos reads back as an empty list.
            nodoFiltros = CrearNodo("FiltrosAntiguos")
            For Each filtro As String In lista
                nodoFiltro = CrearNodo("FiltroAntiguo")
                GestionarAtributo(nodoFiltro, "filtro", filtro)
                nodoFiltros.AppendChild(nodoFiltro)
            Next
            Raiz.AppendChild(nodoFiltros)
        End Sub

        Friend Function ModificadoFiltrosAntiguos(ByVal filtros As List(Of String)) As Boolean
            Dim nodos As XmlNodeList
            nodos = Raiz.SelectNodes("//FiltroAntiguo")
            ' Order is ignored, and each stored value uses up one matching entry of the new list,
            ' so repeated values must repeat equally often in both.
            If nodos.Count <> filtros.Count Then
                Return True
            End If
            ' A copy lets Remove consume entries without touching the caller's list. Example:
            ' stored a, b, a against new a, a, b gives False; against a, b, b the second a is not
            ' found, giving True. Elements without 'filtro' count in the total but consume
            ' nothing.
            Dim restantes As New List(Of String)(filtros)
            For Each nodo As XmlNode In nodos
                If nodo.Attributes("filtro") IsNot Nothing Then
                    If Not restantes.Remove(nodo.Attributes("filtro").InnerText) Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

    End Class
End Namespace
