' Loads an XBRL instance template, fills facts, tuple rows and footnotes from imported values, and
' removes every fact left unset before the document is returned or saved. The constructor replaces
' the placeholder period dates and builds the unit and context lookups that every search uses to
' match a fact by its context's role, an optional column label and its position. Each filled fact
' is recorded in _llistaNodesModificats as element name, "@" and contextRef, and pruning keeps
' only recorded facts. Tuple rows are cloned from the first matching tuple and cleared with the
' null-tuple marker, and they are pruned if left unset.
Imports System.Xml
Imports System.IO
Imports System.Globalization
Imports Cyrania.CDRom.XBRL.Negocio.My.Resources

Public Class Plantilla
    '************************************************
    '* Gestiona el document XBRL modificable amb les 
    '* operacions d'alta, baixa i modificació de les
    '* dades obtingudes a traves de la importació. 
    '************************************************
    Private _doc As XmlDocument
    ''' <summary>
    ''' Namespace manager from EspaiNom; every XPath in this class needs it to resolve the xbrli
    ''' prefix.
    ''' </summary>
    Private _manager As xmlnamespacemanager
    ''' <summary>
    ''' Kept after the load so the exceptions in PosaValorTupla can name the template.
    ''' </summary>
    Private _rutaFitxerPlantilla As String
    ''' <summary>
    ''' Keys of the form element name + "@" + contextRef for facts that received a value;
    ''' EsborrarFillsRec deletes any fact whose key is absent, so a value written without recording
    ''' its key is lost on save.
    ''' </summary>
    Private _llistaNodesModificats As List(Of String)
    Private _contextes As Contexte
    Private _unitats As Unitat
    Private _notesPeu As NotesPeu
    ''' <summary>
    ''' Linkbase prefix from EspaiNom, passed to NotesPeu whenever footnote nodes are added.
    ''' </summary>
    Private _prefixNamespaceLink As String
    ''' <summary>
    ''' Marker written into cleared tuple fields; a fact still holding it when pruning runs is
    ''' deleted, and EstablirValorNode never writes it over a fact holding any other text.
    ''' </summary>
    Private Const VAL_NUL_TUPLA As String = "@VALOR_NULO_TUPLA@"
    ''' <summary>
    ''' Placeholder inside element names that CanviarNomNode replaces with the imported value.
    ''' </summary>
    Private Const CADENA_SUSTITUCIO As String = "XXXX"
    ''' <summary>
    ''' These four placeholders must be the exact text of every context's period dates in the
    ''' template; DonaDataNova throws on any other text.
    ''' </summary>
    Private Const CADENA_FECHA_INICIO_ANTERIOR As String = "@FECHA_INICIO_ANTERIOR@"
    Private Const CADENA_FECHA_CIERRE_ANTERIOR As String = "@FECHA_CIERRE_ANTERIOR@"
    Private Const CADENA_FECHA_INICIO_ACTUAL As String = "@FECHA_INICIO_ACTUAL@"
    Private Const CADENA_FECHA_CIERRE_ACTUAL As String = "@FECHA_CIERRE_ACTUAL@"
    ''' <summary>
    ''' Power of ten applied to monetary amounts; the constructor sets 3, so by default an input of
    ''' 12 is written as 12000 with decimals="-3".
    ''' </summary>
    Private _potencia10MultiplicacioImports As Integer

    Property Potencia10MultiplicacioImports() As Integer
        Get
            Return _potencia10MultiplicacioImports
        End Get
        Set(ByVal value As Integer)
            ' Negative values are ignored silently, so the previous power stays in place.
            If value >= 0 Then
                _potencia10MultiplicacioImports = value
            End If
        End Set
    End Property

    Sub New(ByVal rutaFitxerPlantilla As String, _
            ByVal dataIniciAnterior As String, _
            ByVal dataTancamentAnterior As String, _
            ByVal dataIniciActual As String, _
            ByVal dataTancamentActual As String)
        'Carregam la plantilla
        If Not File.Exists(rutaFitxerPlantilla) Then
            ' A missing template throws before any field is set, so no partly built instance is
            ' returned.
            Throw New Exception(My.Resources.Missatges.FicheroPlantillaNoDisponible + _
                                rutaFitxerPlantilla)
        Else
            _potencia10MultiplicacioImports = 3
            _rutaFitxerPlantilla = rutaFitxerPlantilla
            _llistaNodesModificats = New List(Of String)
            _doc = New XmlDocument
            _doc.Load(_rutaFitxerPlantilla)
            Dim espaiNoms As New EspaiNom(_doc)
            _manager = espaiNoms.DonaNamespaceManager()
            _prefixNamespaceLink = espaiNoms.PrefixNamespaceLinkbase

            'Carregam les unitats i els contextes de la plantilla i les dates
            _unitats = New Unitat(_doc)
            _unitats.CarregarUnitats(_manager)
            _notesPeu = New NotesPeu(_doc)
            ' Dates are substituted before Contexte is built, so Contexte is constructed from the
            ' document after the placeholders are gone.
            PosaDatesContextes(dataIniciAnterior, dataTancamentAnterior, _
                               dataIniciActual, dataTancamentActual)
            _contextes = New Contexte(_doc)
            _contextes.CarregarContextes(_manager)
            _contextes.CarregarContextesHipercub(_manager)
        End If
    End Sub

    ''' <summary>
    ''' Writes valor into the facts chosen by key, role, column, position and sibling test,
    ''' optionally renames them, and records each write so pruning keeps it. An empty key does
    ''' nothing. ordre is 1-based among the candidates whose context has role rol (and the column,
    ''' when given); 0 writes every such candidate. With nomTupla the search is limited to
    ''' descendants of that tuple, or of antecesor inside it.
    ''' </summary>
    Sub PosaValor(ByVal codiclauXBRL As String, ByVal rol As String, _
                    ByVal valor As String, ByVal ordre As Integer, _
                    ByVal canviarValor As Boolean, _
                    ByVal nomTupla As String, _
                    ByVal nomGerma As String, _
                    ByVal nivellGerma As Integer, _
                    ByVal antecesor As String)
        Dim descRolNode As String
        Dim descColumna As String = String.Empty
        Dim rolContext As String
        Dim nodesResultantsBusqueda As XmlNodeList
        Dim nouNom As String
        Dim pos As Integer
        If codiclauXBRL <> String.Empty Then
            descRolNode = rol
            ' A key such as "ns:fact@Col" splits into the element "ns:fact" and the column label
            ' "Col", which the context's scenario label must then equal.
            pos = codiclauXBRL.IndexOf("@")
            If pos >= 0 Then
                descColumna = codiclauXBRL.Substring(pos + 1)
                codiclauXBRL = codiclauXBRL.Substring(0, pos)
            Else
                descColumna = String.Empty
            End If
            'Si el codigo XBRL esta formado con el correlativo
            'reemplazamos la palabra restringida por el nombre
            'generico xbrli:* para las bsucquedas.
            If codiclauXBRL.EndsWith(".XXXX") Then

                ' A key ending ".XXXX" matches any element whose qualified name starts with the
                ' rest, e.g. "ns:fact.XXXX" becomes node()[starts-with(name(),'ns:fact')].
                nouNom = "node()[starts-with(name(),'" & _
                        codiclauXBRL.Replace(".XXXX", "") & "')]"
            Else
                nouNom = codiclauXBRL
            End If
            'Primero compruebo si es una busqueda en la raiz
            'o dentro de una fila
            If nomTupla = String.Empty Then
                ' Without a tuple only direct children of the root are searched, so facts nested
                ' inside tuples are not reached.
                nodesResultantsBusqueda = _
                    _doc.SelectNodes("//xbrli:xbrl/" + nouNom, _manager)
            Else
                If antecesor = String.Empty Then
                    ' Descendant axis: the fact may sit at any depth, and every tuple with that
                    ' name is searched, clones included.
                    nodesResultantsBusqueda = _
                        _doc.SelectNodes("//xbrli:xbrl/" + nomTupla + _
                                     "//" + nouNom, _manager)

                Else
                    nodesResultantsBusqueda = _
                        _doc.SelectNodes("//xbrli:xbrl/" + nomTupla + _
                                                     "//" + antecesor + "//" + nouNom, _manager)
                End If
                    End If
            If Not nodesResultantsBusqueda Is Nothing Then
                'la posicion y el numero de contexto
                'se inicializan al primer registro
                Dim numeroContext As Integer = 1
                ' With no nomGerma every candidate passes the sibling test; otherwise the test is
                ' recomputed for each candidate below.
                Dim posGerma As Boolean = (nomGerma = String.Empty)
                For Each node As XmlNode In nodesResultantsBusqueda
                    Dim contextRefAttribut As XmlNode
                    Dim descContext As String
                    Dim etiquetaColumna As String

                    contextRefAttribut = node.Attributes.GetNamedItem("contextRef")
                    etiquetaColumna = string.empty
                    ' Facts without contextRef get an empty role, so they match only when rol is
                    ' empty too, and they are recorded under "NO_CONTEXTE".
                    If contextRefAttribut Is Nothing Then
                        descContext = "NO_CONTEXTE"
                        rolContext = string.empty
                    Else
                        descContext = contextRefAttribut.InnerText
                        rolContext = _contextes.Contexte2Rol(descContext)
                        If descColumna <> String.Empty Then
                            ' The label is looked up only when a column was requested; a context
                            ' without a scenario leaves it empty, which never equals a non-empty
                            ' column.
                            Dim esc As Contexte.Escenari = _contextes.Contexte2EtiquetaColumna(descContext)
                            If esc IsNot Nothing Then
                                etiquetaColumna = esc.etiqueta
                            Else
                                etiquetaColumna = String.Empty
                            End If
                        End If
                    End If
                    If nomGerma <> String.Empty Then
                        ' Level 0 is treated as 1. The candidate passes only if the ancestor that
                        ' Utils.DonaNodeAntecessor returns for that level contains a descendant
                        ' named nomGerma.
                        If nivellGerma = 0 Then
                            nivellGerma = 1
                        End If
                        If (Utils.DonaNodeAntecessor(node, nivellGerma).SelectNodes(".//" + nomGerma, _manager).Count > 0) Then

                            posGerma = True
                        Else
                            posGerma = False

                        End If
                    End If
                    ' Si el rol del nodo XBRL coincide con el del valor retornado
                    ' por la clase Contexto, el codigo XBRL corresponde a la misma
                    ' posicion de la fila y a la columna del valor a importar
                    ' posicion a importar puede ser:
                    '      Mayor que 0
                    '      Menor que 0
                    '      0 (para buscar un valor 0 en las posiciones)
                    If rolContext = descRolNode _
                        AndAlso (descColumna = String.Empty OrElse descColumna = etiquetaColumna) _
                        AndAlso (ordre = numeroContext OrElse ordre = 0) _
                        AndAlso posGerma Then
                        'Se comprueba que el valor de la tabla sea un blanco
                        EstablirValorNode(node, valor)
                        ' Renaming replaces the element, so the recorded key uses the new name
                        ' that EsborrarFillsRec will see; the null marker is never turned into a
                        ' name.
                        If canviarValor AndAlso valor <> VAL_NUL_TUPLA Then
                            codiclauXBRL = CanviarNomNode(node, valor)
                        End If
                        ' Recorded once per name and context, even when ordre 0 writes several
                        ' facts.
                        If Not _llistaNodesModificats.Contains(codiclauXBRL + "@" + descContext) Then
                            _llistaNodesModificats.Add(codiclauXBRL + "@" + descContext)
                        End If
                    End If
                    'Si el contexto actual de la plantilla es del mismo rol
                    'y columna que el que buscamos se incrementa el número
                    'de fila y se continua buscando.
                    If rolContext = descRolNode _
                        AndAlso (descColumna = String.Empty OrElse descColumna = etiquetaColumna) Then
                        ' The counter advances after the match test, so the first candidate in the
                        ' role is position 1: with ordre 2 the first such fact is skipped and the
                        ' second is written.
                        numeroContext += 1
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same selection as PosaValor, but for each chosen fact asks NotesPeu to add a
    ''' footnote built from codiClau and valor, and stores the returned id as the fact's id
    ''' attribute. The fact's text is not changed and nothing is recorded in _llistaNodesModificats,
    ''' so the fact still needs a value from PosaValor to survive pruning.
    ''' </summary>
    Sub PosaNota(ByVal codiclauXBRL As String, ByVal rol As String, ByVal valor As String, ByVal ordre As Integer, _
                                       ByVal canviarValor As Boolean, _
                        ByVal nomTupla As String, _
                        ByVal nomGerma As String, _
                        ByVal nivellGerma As Integer, _
                        ByVal antecesor As String, _
                        ByVal codiClau As String)
        Dim descRolNode As String
        Dim descColumna As String = String.Empty
        Dim rolContext As String
        Dim nodesResultantsBusqueda As XmlNodeList
        Dim nouNom As String
        Dim pos As Integer
        If codiclauXBRL <> String.Empty Then
            descRolNode = rol
            pos = codiclauXBRL.IndexOf("@")
            If pos >= 0 Then
                descColumna = codiclauXBRL.Substring(pos + 1)
                codiclauXBRL = codiclauXBRL.Substring(0, pos)
            Else
                descColumna = String.Empty
            End If
            'Si el codigo XBRL esta formado con el correlativo
            'reemplazamos la palabra restringida por el nombre
            'generico xbrli:* para las bsucquedas.
            If codiclauXBRL.EndsWith(".XXXX") Then

                nouNom = "node()[starts-with(name(),'" & _
                        codiclauXBRL.Replace(".XXXX", "") & "')]"
            Else
                nouNom = codiclauXBRL
            End If
            'Primero compruebo si es una busqueda en la raiz
            'o dentro de una fila
            If nomTupla = String.Empty Then
                nodesResultantsBusqueda = _
                    _doc.SelectNodes("//xbrli:xbrl/" + nouNom, _manager)
            Else
                If antecesor = String.Empty Then
                    nodesResultantsBusqueda = _
                        _doc.SelectNodes("//xbrli:xbrl/" + nomTupla + _
                                     "//" + nouNom, _manager)

                Else
                    nodesResultantsBusqueda = _
                        _doc.SelectNodes("//xbrli:xbrl/" + nomTupla + _
                                                     "//" + antecesor + "//" + nouNom, _manager)
                End If
            End If
            If Not nodesResultantsBusqueda Is Nothing Then
                'la posicion y el numero de contexto
                'se inicializan al primer registro
                Dim numeroContext As Integer = 1
                Dim posGerma As Boolean = (nomGerma = String.Empty)
                For Each node As XmlNode In nodesResultantsBusqueda
                    Dim contextRefAttribut As XmlNode
                    Dim descContext As String
                    Dim etiquetaColumna As String

                    contextRefAttribut = node.Attributes.GetNamedItem("contextRef")
                    etiquetaColumna = string.empty
                    If contextRefAttribut Is Nothing Then
                        descContext = "NO_CONTEXTE"
                        rolContext = string.empty
                    Else
                        descContext = contextRefAttribut.InnerText
                        rolContext = _contextes.Contexte2Rol(descContext)
                        If descColumna <> String.Empty Then
                            Dim esc As Contexte.Escenari = _contextes.Contexte2EtiquetaColumna(descContext)
                            If esc IsNot nothing then
                                etiquetaColumna = esc.etiqueta
                            Else
                                etiquetaColumna = string.empty
                            End If
                        End If
                    End If
                    If nomGerma <> String.Empty Then
                        If nivellGerma = 0 Then
                            nivellGerma = 1
                        End If
                        If (Utils.DonaNodeAntecessor(node, nivellGerma).SelectNodes(".//" + nomGerma, _manager).Count > 0) Then

                            posGerma = True
                        Else
                            posGerma = False

                        End If
                    End If
                    ' Si el rol del nodo XBRL coincide con el del valor retornado
                    ' por la clase Contexto, el codigo XBRL corresponde a la misma
                    ' posicion de la fila y a la columna del valor a importar
                    ' posicion a importar puede ser:
                    '      Mayor que 0
                    '      Menor que 0
                    '      0 (para buscar un valor 0 en las posiciones)
                    If rolContext = descRolNode _
                        AndAlso (descColumna = String.Empty OrElse descColumna = etiquetaColumna) _
                        AndAlso (ordre = numeroContext OrElse ordre = 0) _
                        AndAlso posGerma Then
                        Dim id As String = _notesPeu.AfegeixNodesNota(codiClau, valor, _manager, _prefixNamespaceLink)

                        ' XmlAttributeCollection.Append replaces an existing attribute with the
                        ' same name, so a second note on the same fact replaces the earlier id.
                        node.Attributes.Append(NouAtribut("id", id))

                    End If
                    'Si el contexto actual de la plantilla es del mismo rol
                    'y columna que el que buscamos se incrementa el número
                    'de fila y se continua buscando.
                    If rolContext = descRolNode _
                        AndAlso (descColumna = String.Empty OrElse descColumna = etiquetaColumna) Then
                        numeroContext += 1
                    End If
                Next
            End If
        End If
    End Sub

   
    ''' <summary>
    ''' Pruning changes the template in place, so facts left unset are gone for good once this
    ''' method or DonaPlantilla has run.
    ''' </summary>
    Sub GuardaPlantilla(ByVal rutaFitxerDesti As String)
        EsborraNodesBuits()
        ' StreamWriter creates or overwrites the destination file.
        Using fluxDesti As New StreamWriter(rutaFitxerDesti)
            _doc.Save(fluxDesti)
        End Using
    End Sub
    ''' <summary>
    ''' Returns the live document itself, after the same pruning, so later changes by the caller
    ''' affect this instance.
    ''' </summary>
    Function DonaPlantilla() As XmlDocument
        EsborraNodesBuits()
        Return _doc
    End Function

    ''' <summary>
    ''' Exposes the marker so callers can pass it as a value: EstablirValorNode writes it only over
    ''' a fact that already holds it, and such a fact is pruned on save.
    ''' </summary>
    Function DameValorNuloTupla() As String
        Return VAL_NUL_TUPLA
    End Function

#Region "Operacions privades"
    ''' <summary>
    ''' Replaces each context's period placeholders with the constructor's dates: an instant period
    ''' gets one substitution, and any other period must have both startDate and endDate. A context
    ''' lacking them fails on a null node, and any date text that is not a placeholder makes
    ''' DonaDataNova throw, so an already filled output cannot be loaded as a template.
    ''' </summary>
    Private Sub PosaDatesContextes(ByVal dataIniciAnterior As String, _
                               ByVal dataTancamentAnterior As String, _
                               ByVal dataIniciActual As String, _
                               ByVal dataTancamentActual As String)
        ' Precarrega els valors com a contextes
        Dim listContextes As XmlNodeList
        Dim context As XmlNode
        Dim dataVella As String
        Dim dataNova As String
        Dim node As XmlNode

        listContextes = _doc.SelectNodes("//xbrli:xbrl/xbrli:context", _manager)

        For Each context In listContextes
            node = context.SelectSingleNode("./xbrli:period/xbrli:instant", _manager)
            If Not node Is Nothing Then
                dataVella = node.InnerText
                dataNova = DonaDataNova(dataVella, _
                                            dataIniciAnterior, _
                                            dataTancamentAnterior, _
                                            dataIniciActual, _
                                            dataTancamentActual)
                node.InnerText = dataNova
            Else
                ' Busca els valors startdate i enddate
                node = context.SelectSingleNode("./xbrli:period/xbrli:startDate", _manager)
                dataVella = node.InnerText
                dataNova = DonaDataNova(dataVella, _
                                            dataIniciAnterior, _
                                            dataTancamentAnterior, _
                                            dataIniciActual, _
                                            dataTancamentActual)
                node.InnerText = dataNova
                node = context.SelectSingleNode("./xbrli:period/xbrli:endDate", _manager)
                dataVella = node.InnerText
                dataNova = DonaDataNova(dataVella, _
                                            dataIniciAnterior, _
                                            dataTancamentAnterior, _
                                            dataIniciActual, _
                                            dataTancamentActual)
                node.InnerText = dataNova
            End If
        Next
    End Sub

    ''' <summary>
    ''' Posa l'identificador de l'empresa (el CIF) a l'entitat de tots els contextos, on el llegeix
    ''' la importació.
    ''' </summary>
    Sub PosaIdentificadorEmpresa(ByVal identificador As String)
        ' Overwrites the identifier of every context, whatever value the template held.
        For Each node As XmlNode In _doc.SelectNodes("//xbrli:xbrl/xbrli:context/xbrli:entity/xbrli:identifier", _manager)
            node.InnerText = identificador
        Next
    End Sub

    ''' <summary>
    ''' Only the document's direct children are compared by name, so this reaches the root element,
    ''' the declaration or processing instructions, never a fact nested inside the root.
    ''' </summary>
    Sub PosaValorProcessament(ByVal codiclauXBRL As String, _
                    ByVal valor As String)

        If codiclauXBRL <> String.Empty AndAlso _doc.ChildNodes IsNot Nothing Then
            For Each node As XmlNode In _doc.ChildNodes
                If node.Name = codiclauXBRL Then
                    node.InnerText = valor
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Fills one field of a tuple row and returns the row through node, so the caller can pass it
    ''' back for the next field of the same row. With node Nothing it finds the first field in the
    ''' document whose context has role rol. If that field still holds the null marker, it is filled
    ''' and its parent becomes the row. Otherwise the first tuple named nomTupla is cloned in front
    ''' of itself and cleared, and a recursive call sets the field in the clone. With a row given,
    ''' only its direct children are searched.
    ''' </summary>
    Sub PosaValorTupla(ByVal codiclauXBRL As String, ByVal rol As String, _
                       ByVal nomTupla As String, ByVal valor As String, _
                       ByRef node As XmlNode)

        Dim descRol As String = String.Empty
        Dim nouNode As XmlNode
        Dim nodeTupla As XmlNode
        Dim nodeCamp As XmlNode
        If node Is Nothing Then
            nodeCamp = BuscarNode( _
                            codiclauXBRL, rol, _
                            Nothing, descRol)

            If nodeCamp Is Nothing Then
                Throw New Exception( _
                    Missatges.CodigoXBRLNoEncontrado + codiclauXBRL + "," + _
                    _rutaFitxerPlantilla)
            Else
                ' A marked field belongs to a cleared row that is still unused, so that row is
                ' filled instead of cloning another.
                If nodeCamp.InnerText = VAL_NUL_TUPLA Then
                    EstablirValorNode(nodeCamp, valor)
                    ' descRol holds the contextRef that BuscarNode passed out, so the key matches
                    ' the one EsborrarFillsRec builds.
                    If Not _llistaNodesModificats.Contains(codiclauXBRL + "@" + descRol) Then
                        _llistaNodesModificats.Add(codiclauXBRL + "@" + descRol)
                    End If
                    node = nodeCamp.ParentNode

                Else
                    nodeTupla = BuscarTupla(nomTupla)
                    If nodeTupla Is Nothing Then
                        Throw New Exception(Missatges.CodigoXBRLNoEncontrado + _
                                            nomTupla + "," + _
                                            _rutaFitxerPlantilla)
                    Else
                        ' Each clone goes before the first tuple, which is usually the previous
                        ' clone. Rows therefore end up in reverse order of creation, with the
                        ' template row last; it is pruned unless set.
                        ' A field not yet recorded means the template row itself was never set.
                        Dim filaPlantillaBuida As Boolean = Not _llistaNodesModificats.Contains(codiclauXBRL + "@" + descRol)
                        nouNode = nodeTupla.ParentNode.InsertBefore(nodeTupla.CloneNode(True), nodeTupla)
                        NetejarValorsFills(nouNode)
                        ' The unset template row shares its keys with the clones, so it is
                        ' marked to be pruned.
                        If filaPlantillaBuida Then
                            NetejarValorsFills(nodeTupla)
                        End If
                        ' nouNode is not Nothing, so the recursive call takes the row branch and
                        ' recurses no further.
                        PosaValorTupla(codiclauXBRL, rol, nomTupla, valor, nouNode)
                        node = nouNode
                    End If
                End If
            End If

        Else
                ' A missing field here means the row lacks that child, which is raised as an
                ' exception rather than skipped.
                nodeCamp = BuscarNode(codiclauXBRL, rol, node, descRol)
                If nodeCamp Is Nothing Then
                    Throw New Exception(Missatges.CodigoXBRLNoEncontrado + codiclauXBRL + "," + _
                                        _rutaFitxerPlantilla)
                Else
                    EstablirValorNode(nodeCamp, valor)
                    If Not _llistaNodesModificats.Contains(codiclauXBRL + "@" + descRol) Then
                        _llistaNodesModificats.Add(codiclauXBRL + "@" + descRol)
                    End If
                End If

            End If

    End Sub

    ''' <summary>
    ''' Writes valor into a fact. If the fact's unitRef names a monetary unit, the amount is scaled
    ''' by 10 to the power Potencia10MultiplicacioImports and decimals is set to minus that power.
    ''' Other facts get the text unchanged.
    ''' </summary>
    Private Sub EstablirValorNode(ByVal node As XmlNode, ByVal valor As String)
        Dim nodeMoneda As XmlNode
        Dim esMoneda As Boolean
        Dim valorEntrada As Decimal
        Dim separador As NumberFormatInfo
        Dim cerosDecimales As String

        ' Skips Nothing nodes, never writes the null marker over other text, and does not write
        ' empty over empty.
        If Not node Is Nothing AndAlso (node.InnerText = VAL_NUL_TUPLA OrElse valor <> VAL_NUL_TUPLA) AndAlso _
            (node.InnerText <> String.Empty OrElse valor <> String.Empty) Then

            esMoneda = False
            nodeMoneda = node.Attributes.GetNamedItem("unitRef")
            If Not nodeMoneda Is Nothing Then
                esMoneda = _unitats.EsUnitatMonetaria(nodeMoneda.InnerText)
            End If
            If esMoneda Then
                ' "0" and empty are written unscaled, but decimals is still set below.
                If valor <> "0" AndAlso valor <> String.Empty Then
                    ' The input is parsed with a dot as decimal separator whatever the machine's
                    ' culture; text that does not parse throws FormatException.
                    separador = New CultureInfo("es-ES", True).NumberFormat
                    separador.NumberDecimalSeparator = "."
                    separador.NumberGroupSeparator = ""
                    separador.NumberNegativePattern = 1
                    valorEntrada = Convert.ToDecimal(valor, separador)
                    ' A fractional value, or any text containing a dot such as "12.0", goes
                    ' through decimal scaling: "12.5" with power 3 gives 12500. A plain integer
                    ' such as "-1234" just gets the zeros appended and becomes "-1234000", keeping
                    ' its digits without rounding.
                    If Fix(valorEntrada) - valorEntrada <> 0 OrElse valor.Contains(".") Then
                        node.InnerText = ConvierteImporteDec(valorEntrada * Convert.ToDecimal(System.Math.Pow(10, _potencia10MultiplicacioImports)))
                    Else
                        cerosDecimales = String.Empty
                        cerosDecimales = cerosDecimales.PadRight(_potencia10MultiplicacioImports, "0"c)
                        node.InnerText = valor + cerosDecimales
                    End If
                Else
                    node.InnerText = valor
                End If
                ' Monetary facts must carry a decimals attribute; without one this line throws
                ' NullReferenceException.
                node.Attributes.GetNamedItem("decimals").InnerText = _
                                        (_potencia10MultiplicacioImports * -1).ToString()

            Else
                node.InnerText = valor
            End If

        End If

    End Sub

    ''' <summary>
    ''' Formats a scaled amount with at most five decimals, a dot separator, no grouping and a
    ''' leading minus. The "G" form is printed first to count the decimals that the rounded value
    ''' carries. A fraction of only zeros gives no decimals, so 12500.0 becomes "12500".
    ''' </summary>
    Private Function ConvierteImporteDec(ByVal Valor As Decimal) As String
        Dim ValorFormateado As String
        Const Decimales As Integer = 5
        Dim importeRounded As Decimal = Math.Round(Valor, Decimales)
        Dim formato As NumberFormatInfo = New CultureInfo("es-ES", True).NumberFormat
        Dim importe As String
        Dim index As Integer
        formato.NumberDecimalDigits = Decimales
        formato.NumberDecimalSeparator = "."
        formato.NumberGroupSeparator = ""
        formato.NumberNegativePattern = 1
        importe = importeRounded.ToString("G", formato)
        index = importe.IndexOf(".")
        If index > -1 Then
            ' After rounding, the fraction has at most five digits, so it always fits
            ' Convert.ToInt32.
            If Convert.ToInt32(importe.Substring(index + 1)) = 0 Then
                formato.NumberDecimalDigits = 0
            Else
                ' A non-zero fraction keeps as many digits as the G form printed, trailing zeros
                ' included.
                formato.NumberDecimalDigits = importe.Length - index - 1
            End If
        Else
            formato.NumberDecimalDigits = 0
        End If
        ValorFormateado = importeRounded.ToString("N", formato)


        Return ValorFormateado

    End Function

    ''' <summary>
    ''' Replaces node with an element in the same namespace whose name has "XXXX" swapped for
    ''' nouNom. The new element carries the old text and a copy of each attribute, and the method
    ''' returns the new name; Nothing gives an empty name. Only InnerText is copied, so any child
    ''' elements become plain text.
    ''' </summary>
    Private Function CanviarNomNode(ByVal node As XmlNode, _
                                    ByVal nouNom As String) As String
        Dim nodeNou As XmlNode
        Dim nouNomNode As String = String.Empty
        Dim nouAtribut As XmlAttribute
        Dim element As XmlNode
        If node IsNot Nothing Then
            Dim oldName As String = node.Name
            ' A name containing "_VALORORDEN" after its first character is cut one character
            ' before it, so "p:XXXX-_VALORORDEN" becomes "p:XXXX" before the replacement.
            Dim index As Integer = oldName.IndexOf("_VALORORDEN")
            If index > 0 Then
                oldName = oldName.Substring(0, index - 1)
            End If
            nouNomNode = oldName.Replace(CADENA_SUSTITUCIO, nouNom)
            nodeNou = _doc.CreateNode(XmlNodeType.Element, nouNomNode, node.NamespaceURI)
            nodeNou.InnerText = node.InnerText
            element = nodeNou
            For c As Integer = 0 To node.Attributes.Count - 1
                nouAtribut = node.Attributes.Item(c)
                ' Attributes are recreated through NouAtribut so that they belong to _doc.
                element.Attributes.Append(Me.NouAtribut(nouAtribut.Name, nouAtribut.Value))
            Next
            node.ParentNode.ReplaceChild(nodeNou, node)
        End If

        Return nouNomNode
    End Function

    ''' <summary>
    ''' CreateAttribute ties the attribute to _doc, which is required before it can be appended to
    ''' any element of this document.
    ''' </summary>
    Private Function NouAtribut(ByVal name As String, _
                                ByVal value As String) As XmlAttribute
        Dim atribut As XmlAttribute
        atribut = _doc.CreateAttribute(name)
        atribut.Value = value
        Return atribut
    End Function

    ''' <summary>
    ''' Pruning starts at the xbrli:xbrl root, which is kept as long as it holds a context, unit or
    ''' link reference.
    ''' </summary>
    Private Sub EsborraNodesBuits()
        EsborrarFillsRec(_doc.SelectSingleNode("//xbrli:xbrl", _manager))
    End Sub

    ''' <summary>
    ''' Returns True when node and everything below it hold no recorded fact. A fact is removed when
    ''' its name@contextRef key was never recorded or when it still holds the null marker. Any other
    ''' element is kept when a descendant survives or when it contains a context, unit, schemaRef,
    ''' linkbaseRef or footnoteLink child.
    ''' </summary>
    Private Function EsborrarFillsRec(ByVal node As XmlNode) As Boolean
        ' Nodes without attributes (comments and the like) hold no facts and do not keep a parent.
        If node.Attributes Is Nothing Then
            Return True
        End If
        Dim unAtributContextRef As XmlNode = node.Attributes.GetNamedItem("contextRef")
        Dim nouNom As String
        If Not unAtributContextRef Is Nothing Then
            nouNom = node.Name + "@" + unAtributContextRef.InnerText
            ' Example: a fact named ns:a with contextRef c1 survives only if "ns:a@c1" was
            ' recorded and its text is not the marker.
            If Not _llistaNodesModificats.Contains(nouNom) OrElse node.InnerText = VAL_NUL_TUPLA Then
                node.ParentNode.RemoveChild(node)
                Return True
            Else
                Return False
            End If
        Else
            Dim resEsborrar As Boolean = True
            Dim fill As XmlNode
            ' Children are copied to a list first, because removing them while enumerating
            ' ChildNodes would disturb the enumeration.
            Dim llistaFills As New List(Of XmlNode)
            For Each fill In node.ChildNodes
                llistaFills.Add(fill)
            Next
            For Each fill In llistaFills
                If fill.Name <> "xbrli:context" AndAlso fill.Name <> "xbrli:unit" AndAlso _
                   fill.Name <> "link:schemaRef" AndAlso fill.Name <> "link:linkbaseRef" AndAlso _
                   fill.Name <> "link:footnoteLink" Then
                    ' The And operator, not AndAlso, makes sure every child is visited and pruned
                    ' even after one has been kept.
                    resEsborrar = resEsborrar And EsborrarFillsRec(fill)
                Else
                    resEsborrar = False
                End If
            Next
            ' An element whose children were all removable is removed if it still has children, if
            ' it does not end in "/>", or if it sits directly under the root. An element emptied
            ' by the removals prints with a closing tag and is removed too. A self-closing empty
            ' element deeper down is kept.
            If resEsborrar And (node.ChildNodes.Count <> 0 OrElse _
                                Not node.OuterXml.EndsWith("/>") OrElse _
                                    node.ParentNode.Name = "xbrli:xbrl") Then
                node.ParentNode.RemoveChild(node)
            End If
            Return resEsborrar
        End If
    End Function

    ''' <summary>
    ''' Returns the first element named codiclauXBRL whose context has role rol and passes its
    ''' contextRef out through descContexte. It searches the whole document when nodeBusqueda is
    ''' Nothing and only that node's direct children otherwise. A candidate without contextRef
    ''' throws NullReferenceException. When nothing matches, descContexte keeps the last contextRef
    ''' examined.
    ''' </summary>
    Private Function BuscarNode(ByVal codiclauXBRL As String, ByVal rol As String, _
                            ByVal nodeBusqueda As XmlNode, _
                            ByRef descContexte As String) As XmlNode
        If codiclauXBRL = "" Then
            Return Nothing
        Else
            Dim nodesTrobats As XmlNodeList

            If nodeBusqueda Is Nothing Then
                nodesTrobats = _doc.SelectNodes("//*/" + codiclauXBRL, _manager)
            Else
                nodesTrobats = nodeBusqueda.SelectNodes("./" + codiclauXBRL, _manager)

            End If
            If nodesTrobats Is Nothing Then
                Return Nothing
            Else
                For Each nodeActual As XmlNode In nodesTrobats
                    descContexte = nodeActual.Attributes.GetNamedItem("contextRef").InnerText
                    If _contextes.Contexte2Rol(descContexte) = rol Then
                        Return nodeActual
                    End If
                Next
                Return Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns only the first match in document order; an empty name gives Nothing.
    ''' </summary>
    Private Function BuscarTupla(ByVal codiTuplaXBRL As String) As XmlNode
        If codiTuplaXBRL = String.Empty Then
            Return Nothing
        Else
            Return _doc.SelectSingleNode("//*/" + codiTuplaXBRL, _manager)
        End If
    End Function

    ''' <summary>
    ''' Writes the null marker into every fact with contextRef at or below node, recursing only
    ''' through elements that lack contextRef. Setting a fact's InnerText replaces its content, so
    ''' elements nested inside a fact are not visited.
    ''' </summary>
    Private Sub NetejarValorsFills(ByVal node As XmlNode)
        ' Nodes without attributes (comments and the like) hold no facts.
        If node.Attributes Is Nothing Then
            Return
        End If
        If node.Attributes.GetNamedItem("contextRef") IsNot Nothing Then
            node.InnerText = VAL_NUL_TUPLA
        Else
            For Each nodeFill As XmlNode In node.ChildNodes
                NetejarValorsFills(nodeFill)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Maps each of the four placeholders to its date. The match is exact and case-sensitive, so a
    ''' placeholder with surrounding whitespace in the template makes this throw.
    ''' </summary>
    Private Function DonaDataNova(ByVal cadenaDataActual As String, _
                               ByVal dataIniciAnterior As String, _
                               ByVal dataTancamentAnterior As String, _
                               ByVal dataIniciActual As String, _
                               ByVal dataTancamentActual As String) As String
        Dim novaCadena As String = String.Empty
        If cadenaDataActual = CADENA_FECHA_INICIO_ANTERIOR Then
            novaCadena = dataIniciAnterior
        Else
            If cadenaDataActual = CADENA_FECHA_CIERRE_ANTERIOR Then
                novaCadena = dataTancamentAnterior
            Else
                If cadenaDataActual = CADENA_FECHA_INICIO_ACTUAL Then
                    novaCadena = dataIniciActual
                Else
                    If cadenaDataActual = CADENA_FECHA_CIERRE_ACTUAL Then
                        novaCadena = dataTancamentActual
                    Else
                        Throw New Exception("Error en la plantilla, " + _
                                            "un contexto no tiene las fechas con constantes")
                    End If
                End If
            End If
        End If
        Return novaCadena
    End Function

#End Region

End Class
