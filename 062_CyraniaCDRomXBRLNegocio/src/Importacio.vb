Imports System.Xml
Imports System.IO
''' <summary>
''' Punt d'accés per a la importació dels documents en format XBRL
''' </summary>
''' <remarks></remarks>
Public Class Importacio
    ''' <summary>
    ''' Usage order: construct with a document, call ObtenirInfoDocument, then call ImportarNode
    ''' until it returns False.
    ''' </summary>
    Private _doc As XmlDocument
    Private _contextes As Contexte
    Private _notesPeu As NotesPeu
    Private _unitats As Unitat
    Private _espaiNoms As EspaiNom

    Private _conversor As Conversio
    Private _conversorLlistes As ConversioLlistes
    Private _nodesPrincipals As XmlNodeList 'són els fills del node xbrl

    ''' <summary>
    ''' Position in _nodesPrincipals of the next element to read.
    ''' </summary>
    Private _posNodePrincipal As Integer
    Private _posNodePrincipalAnt As Integer  '_posNodePrincipal de l'última iteració 
    ''' <summary>
    ''' Position in _nodesFills of the next descendant to read. It is only valid while
    ''' _posNodePrincipalAnt equals _posNodePrincipal.
    ''' </summary>
    Private _posNodeFill As Integer
    Private _nodesFills As XmlNodeList 'nodes fills del node pare posicionat a _posNodePrincipal

    Private _exerciciFinal As Integer
    Private _exerciciInicial As Integer

    Private _llistaClausXXXX As List(Of String)  'variable de treball 
    ''' <summary>
    ''' Keyed by tuple name or "tuple@child". numVegades counts how many times each key has been met
    ''' in the document so far.
    ''' </summary>
    Private _llistaTuplesTractades As Dictionary(Of String, TuplaTractada)

    Private _manager As XmlNamespaceManager 'variable per als tractar espais de noms de l'XML
    Private _prefixNamespaceLink As String = String.Empty 'prefix associat al namespace del linkbase

    Public WriteOnly Property ExerciciInicial() As Integer
        Set(ByVal value As Integer)
            _exerciciInicial = value
        End Set
    End Property
    Public WriteOnly Property ExerciciFinal() As Integer
        Set(ByVal value As Integer)
            _exerciciFinal = value
        End Set
    End Property
    
    ''' <summary>
    ''' Whichever of this setter and ObtenirInfoDocument runs last decides the converter that is
    ''' used.
    ''' </summary>
    Public WriteOnly Property Conversor() As XmlDocument
        Set(ByVal value As XmlDocument)
            _conversor = New Conversio(value)
        End Set
    End Property

    Public WriteOnly Property ConversorListas() As XmlDocument
        Set(ByVal value As XmlDocument)
            _conversorLlistes = New ConversioLlistes(value)
        End Set
    End Property

    ''' <summary>
    ''' Inicialitza els camps usats per al procés d'importació.
    ''' La classe Importacio carrega un document XBRL a partir del XmlDocument
    ''' passat per paràmetre
    ''' </summary>
    ''' <param name="xmlDoc">L'objecte xmlDocument que representa l'XBRL mitjançant un document XML</param>
    Public Sub New(ByVal xmlDoc As XmlDocument)
        _doc = xmlDoc
        Me.Inicialitza()
    End Sub

    ''' <summary>
    ''' Inicialitza els camps usats per al procés d'importació.
    ''' La classe importació carrega un document XBRL a partir del MemoryStream
    ''' que conté un document en format XBRL
    ''' </summary>
    ''' <param name="fitxerOrigen">L'objecte MemoryStream que representa l'XBRL</param>
    Public Sub New(ByVal fitxerOrigen As MemoryStream)
        _doc = New XmlDocument
        _doc.Load(fitxerOrigen)
        Me.Inicialitza()
    End Sub

    ''' <summary>
    ''' Inicialitza els camps usats per al procés d'importació
    ''' La classe Importacio assumeix que us passa un document XBRL ja carregat en el mètode Inicialitza
    ''' </summary>
    ''' <param name="rutaFitxerOrigen">Camí a un document en format XBRL</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal rutaFitxerOrigen As String)
        If Not File.Exists(rutaFitxerOrigen) Then
            Throw New Exception(My.Resources.Missatges.ImportacioFicheroOrigenNoDisponible + rutaFitxerOrigen)
        End If
        ' Obrir document XBRL
        _doc = New XmlDocument
        _doc.Load(rutaFitxerOrigen)
        Me.Inicialitza()
    End Sub
     

    ''' <summary>
    ''' Inicialitza els camps usats per al procés d'importació
    ''' La classe Importacio assumeix que s'ha carregat un document XBRL a _xmlDoc
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Inicialitza()
        _llistaTuplesTractades = New Dictionary(Of String, TuplaTractada)
        ' The namespace manager must be filled before the linkbase prefix is read, because the
        ' prefix is looked up among the declarations it registers.
        _espaiNoms = New EspaiNom(_doc)
        'Cargar documento en namespacemanager.
        _manager = _espaiNoms.DonaNamespaceManager
        'Obtener prefijo del Namespace de Linkbase
        _prefixNamespaceLink = _espaiNoms.PrefixNamespaceLinkbase
    End Sub

    ''' <summary>
    ''' Torna quins namespaces estan declarats en el document XBRL
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ObtenirUrisTaxonomies() As List(Of String)
        Dim llistaURIS As New List(Of String)
        'Recorrer los nodos Link de taxonomía
        If _prefixNamespaceLink <> String.Empty Then
            Dim nodesRefTaxonomia As XmlNodeList = _doc.SelectNodes("//" & _prefixNamespaceLink & ":schemaRef", _manager)
            If Not nodesRefTaxonomia Is Nothing Then
                For Each xnode As XmlNode In nodesRefTaxonomia
                    ' The attribute is looked up by its qualified name, so the href must use the
                    ' xlink prefix.
                    Dim uri As String = xnode.Attributes.GetNamedItem("xlink:href").InnerText
                    llistaURIS.Add(uri)
                Next
            End If
        End If
        Return llistaURIS
    End Function

    ''' <summary>
    ''' Torna la informació associada al documnet que està obert en aquest
    ''' mètode caldrà passar-li el path del fitxer de Tipus Questionari
    ''' Aquest fitxer es troba al directori \DDBB\TiposCuestionario.xml
    ''' on > apunta al directori on es troba la dll
    ''' </summary>
    ''' <param name="rutaFitxerTipusQuestionari">Camí al fitxer de Tipus Questionari</param>
    ''' <remarks></remarks>
    Public Function ObtenirInfoDocument(ByVal rutaFitxerTipusQuestionari As String, ByVal directoriFitxerConversio As String) As DadesTipusQuestionari
        Dim dadesTipusQuestionari As New DadesTipusQuestionari
        'si no troben el fitxer de tipus de qüestionari
        If Not File.Exists(rutaFitxerTipusQuestionari) Then
            Throw New Exception(My.Resources.Missatges.FicheroTiposCuestionarioNoDisponible & rutaFitxerTipusQuestionari)
        End If
        'Agafar les uris de l'XBRL si n'hi ha
        Dim urisCuest As New List(Of String)
        urisCuest = ObtenirUrisTaxonomies() 'arrel del document
        Dim uriQ As String = String.Empty
        'Obrir el document tipus de qüestionari
        Dim TipusQuest As New TipusQuestionari(rutaFitxerTipusQuestionari)
        Dim llistaUris As List(Of String) = TipusQuest.DonaUrisTaxonomies
        If urisCuest.Count > 0 Then
            ' The type is decided by the first URI from the type file, in that file's order, that
            ' is a substring of any schemaRef href.
            For Each uriTaxonomia As String In llistaUris
                For Each uri2 In urisCuest
                    If uri2.Contains(uriTaxonomia) Then
                        uriQ = uriTaxonomia
                        Exit For
                    End If
                Next
                If uriQ <> String.Empty Then
                    Exit For
                End If
            Next
        End If
        ' With no match, uriQ is still empty and is passed on as it is.
        dadesTipusQuestionari = TipusQuest.DonaDadesTipusQuestionari_PerUriTaxonomia(uriQ)
        If dadesTipusQuestionari Is Nothing Then
            Return dadesTipusQuestionari
        End If
        ' In VB, comparing a String with Nothing is also true for an empty string. An empty type
        ' code therefore skips loading, and ImportarNode cannot be used afterwards.
        If dadesTipusQuestionari.CodiTipus <> Nothing Then
            _contextes = New Contexte(_doc)
            _contextes.CarregarContextes(_manager) 'Toda la gestio estara associada a un documento en la clase Contexto
            _contextes.CarregarContextesHipercub(_manager)

            'Carregar Notas al pie
            _notesPeu = New NotesPeu(_doc)
            _notesPeu.CarregarNotes(_manager, _prefixNamespaceLink)

            _unitats = New Unitat(_doc)
            _unitats.CarregarUnitats(_manager)

            ' This must be set before any node is read, since DonaDadesNode maps prefixes through
            ' this table.
            _espaiNoms.colHttpIdConversio = dadesTipusQuestionari.ColHttpIdCuest

            ' Obrir el fichero de conversion
            If Not directoriFitxerConversio.EndsWith("\") Then
                directoriFitxerConversio = directoriFitxerConversio & "\"
            End If

            ' The trailing backslash added above lets the file name be appended directly.
            _conversor = New Conversio(directoriFitxerConversio & dadesTipusQuestionari.FitxerConversio)
            ' With no list file, the previous _conversorLlistes, if any, is kept.
            If dadesTipusQuestionari.FitxerConversioLlistes <> "" Then
                _conversorLlistes = New ConversioLlistes(directoriFitxerConversio & dadesTipusQuestionari.FitxerConversioLlistes)
            End If

            ' Relies on the xbrli prefix registered by EspaiNom.DonaNamespaceManager.
            _nodesPrincipals = _doc.SelectNodes("//xbrli:xbrl/*", _manager)
            _posNodePrincipal = 0
            ' -1 differs from every position, so the first tuple met by ImportarNode always loads
            ' its children.
            _posNodePrincipalAnt = -1

            dadesTipusQuestionari.HiHaUnitatsEuros = _unitats.HiHaUnitatsEuros
            dadesTipusQuestionari.ExerciciInicial = _contextes.ExerciciInicialContextes
            dadesTipusQuestionari.ExerciciFinal = _contextes.ExerciciFinalContextes
            dadesTipusQuestionari.IdEmpresa = _contextes.IdentificadorEmpresa

        End If
        Return dadesTipusQuestionari
    End Function

    ''' <summary>
    ''' Torna la informació associada al documnet que està obert en aquest
    ''' mètode caldrà passar-li un objecte XmlDocument ja carregat amb el 
    ''' fitxer de Tipus Questionari
    ''' Aquest fitxer es troba al directori \DDBB\TiposCuestionario.xml
    ''' on > apunta al directori on es troba la dll
    ''' </summary>
    ''' <param name="xmlDocTipusQuestionari">L'objecte XMLDocument amb el fitxer de Tipus Questionari</param>
    ''' <remarks></remarks>
    Public Function ObtenirInfoDocument(ByVal xmlDocTipusQuestionari As XmlDocument, ByVal xmlDocConversio As XmlDocument, ByVal xmlDocConversioLlistes As XmlDocument) As DadesTipusQuestionari
        Dim dadesTipusQuestionari As New DadesTipusQuestionari

        'Agafar les uris de l'XBRL si n'hi ha
        Dim urisCuest As New List(Of String)
        urisCuest = ObtenirUrisTaxonomies()
        Dim uriQ As String = String.Empty
        'Obrir el document tipus de qüestionari
        Dim TipusQuest As New TipusQuestionari(xmlDocTipusQuestionari)
        Dim llistaUris As List(Of String) = TipusQuest.DonaUrisTaxonomies
        If urisCuest.Count > 0 Then
            For Each uriTaxonomia As String In llistaUris
                For Each uri2 In urisCuest
                    If uri2.Contains(uriTaxonomia) Then
                        uriQ = uriTaxonomia
                        Exit For
                    End If
                Next
                If uriQ <> String.Empty Then
                    Exit For
                End If
            Next
        End If

        dadesTipusQuestionari = TipusQuest.DonaDadesTipusQuestionari_PerUriTaxonomia(uriQ)
        If dadesTipusQuestionari Is Nothing Then
            Return dadesTipusQuestionari
        End If

        If dadesTipusQuestionari.CodiTipus <> Nothing Then
            _contextes = New Contexte(_doc)
            _contextes.CarregarContextes(_manager) 'Toda la gestio estara associada a un documento en la clase Contexto
            _contextes.CarregarContextesHipercub(_manager)

            'Carregar Notas al pie
            _notesPeu = New NotesPeu(_doc)
            _notesPeu.CarregarNotes(_manager, _prefixNamespaceLink)

            _unitats = New Unitat(_doc)
            _unitats.CarregarUnitats(_manager)

            _espaiNoms.colHttpIdConversio = dadesTipusQuestionari.ColHttpIdCuest

            ' Obrir el fichero de conversion
            _conversor = New Conversio(xmlDocConversio)
            If Not xmlDocConversioLlistes Is Nothing Then
                _conversorLlistes = New ConversioLlistes(xmlDocConversioLlistes)
            End If
            _nodesPrincipals = _doc.SelectNodes("//xbrli:xbrl/*", _manager)
            _posNodePrincipal = 0
            _posNodePrincipalAnt = -1

            dadesTipusQuestionari.HiHaUnitatsEuros = _unitats.HiHaUnitatsEuros
            dadesTipusQuestionari.ExerciciInicial = _contextes.ExerciciInicialContextes
            dadesTipusQuestionari.ExerciciFinal = _contextes.ExerciciFinalContextes
            dadesTipusQuestionari.IdEmpresa = _contextes.IdentificadorEmpresa
        End If

        Return dadesTipusQuestionari
    End Function

    ''' <summary>
    ''' Torna la informació associada al documnet que està obert en aquest
    ''' mètode caldrà passar-li un objecte XmlDocument ja carregat amb el 
    ''' fitxer de Tipus Questionari
    ''' Aquest fitxer es troba al directori \DDBB\TiposCuestionario.xml
    ''' on > apunta al directori on es troba la dll
    ''' </summary>
    ''' <param name="xmlDocTipusQuestionari">L'objecte XMLDocument amb el fitxer de Tipus Questionari</param>
    ''' <remarks></remarks>
    Public Function ObtenirInfoDocument(ByVal xmlDocTipusQuestionari As XmlDocument) As DadesTipusQuestionari
        Dim dadesTipusQuestionari As New DadesTipusQuestionari

        'Agafar les uris de l'XBRL si n'hi ha
        Dim urisCuest As New List(Of String)
        urisCuest = ObtenirUrisTaxonomies()
        Dim uriQ As String = String.Empty
        'Obrir el document tipus de qüestionari
        Dim TipusQuest As New TipusQuestionari(xmlDocTipusQuestionari)
        Dim llistaUris As List(Of String) = TipusQuest.DonaUrisTaxonomies
        If urisCuest.Count > 0 Then
            For Each uriTaxonomia As String In llistaUris
                For Each uri2 In urisCuest
                    If uri2.Contains(uriTaxonomia) Then
                        uriQ = uriTaxonomia
                        Exit For
                    End If
                Next
                If uriQ <> String.Empty Then
                    Exit For
                End If
            Next
        End If

        dadesTipusQuestionari = TipusQuest.DonaDadesTipusQuestionari_PerUriTaxonomia(uriQ)
        If dadesTipusQuestionari Is Nothing Then
            Return dadesTipusQuestionari
        End If

        ' This overload creates neither converter. Conversor must be set before ImportarNode, and
        ' ConversorListas too when lists are used.
        If dadesTipusQuestionari.CodiTipus <> Nothing Then
            _contextes = New Contexte(_doc)
            _contextes.CarregarContextes(_manager) 'Toda la gestio estara associada a un documento en la clase Contexto
            _contextes.CarregarContextesHipercub(_manager)

            'Carregar Notas al pie
            _notesPeu = New NotesPeu(_doc)
            _notesPeu.CarregarNotes(_manager, _prefixNamespaceLink)

            _unitats = New Unitat(_doc)
            _unitats.CarregarUnitats(_manager)

            _espaiNoms.colHttpIdConversio = dadesTipusQuestionari.ColHttpIdCuest

            _nodesPrincipals = _doc.SelectNodes("//xbrli:xbrl/*", _manager)
            _posNodePrincipal = 0
            _posNodePrincipalAnt = -1

            dadesTipusQuestionari.HiHaUnitatsEuros = _unitats.HiHaUnitatsEuros
            dadesTipusQuestionari.ExerciciInicial = _contextes.ExerciciInicialContextes
            dadesTipusQuestionari.ExerciciFinal = _contextes.ExerciciFinalContextes
            dadesTipusQuestionari.IdEmpresa = _contextes.IdentificadorEmpresa

        End If

        Return dadesTipusQuestionari
    End Function

    ''' <summary>
    ''' Torna un a un els nodes carregats de l'XBRL que s'utilitzaran per importar informació
    ''' </summary>
    ''' <param name="dadesNode">Conté un objecte amb informació associada al node que es vol importar</param>
    ''' <returns>False si no queden nodes per importar, true si s'ha emplenat dadesNode amb info de l'XBRL a la sortida de la funció</returns>
    ''' <remarks></remarks>
    Public Function ImportarNode(ByRef dadesNode As DadesImportacioNode) As Boolean
        ' Call this only after ObtenirInfoDocument has returned a type with a code, because that
        ' call loads _nodesPrincipals and the lookup tables used here.
        Dim codiXBRL As String = String.Empty
        Dim nomTupla As String
        Dim contextRef1 As String
        Dim unitRef As String
        Dim valor As String = String.Empty
        Dim idNodeXbrl As String 'identificador del node (el genera el programa que crea l'XBRL)
        Dim notaPeu As String 'text de les notes al peu associada amb el node

        Dim enc As Boolean = False

        'per si el node actual no té valors es guarda el node principal (per actualitzar-lo als nodes fills)
        nomTupla = String.Empty
        unitRef = String.Empty
        notaPeu = String.Empty
        enc = False
        ' Each call returns at most one field. The positions kept in fields let the caller keep
        ' calling until it gets False.
        Do While _posNodePrincipal < _nodesPrincipals.Count AndAlso Not enc 'Recorrer nodes principales 
            Dim nodePrinc As XmlNode = _nodesPrincipals.Item(_posNodePrincipal)
            ' These names are compared literally, so the same elements under another prefix are
            ' treated as facts or tuples.
            If nodePrinc.Name <> "xbrli:context" AndAlso nodePrinc.Name <> "xbrli:unit" AndAlso nodePrinc.Name <> "link:schemaRef" AndAlso nodePrinc.Name <> "link:linkbaseRef" Then
                Dim contextRef0X As XmlNode = nodePrinc.Attributes.GetNamedItem("contextRef")
                ' A top-level element with contextRef is a single fact. Without one it is treated
                ' as a tuple whose descendants are scanned.
                If contextRef0X IsNot Nothing Then
                    contextRef1 = contextRef0X.InnerText
                    Dim idNode = nodePrinc.Attributes.GetNamedItem("id")
                    If idNode IsNot Nothing Then
                        idNodeXbrl = idNode.InnerText 'amb l'identificador cerca el text de la nota al peu de l'XBRL
                        notaPeu = _notesPeu.DonaTextNota(idNodeXbrl)
                    End If
                    'Conversió de claus
                    Me.DonaDadesNode(nodePrinc, codiXBRL, valor, unitRef)
                    Me.EstablirValorCamp(nodePrinc, codiXBRL, String.Empty, contextRef1, unitRef, valor, dadesNode)
                    dadesNode.NotaPie = notaPeu
                    enc = True

                Else
                    'No te valor tractar els fills
                    nomTupla = nodePrinc.Name
                    ' A tuple is counted and its descendants loaded only on the first visit to
                    ' this position. Later calls that resume inside the same tuple skip this block
                    ' because _posNodePrincipalAnt already matches.
                    If _posNodePrincipal <> _posNodePrincipalAnt Then
                        AfegirTuplaLlista(nomTupla)
                        _nodesFills = nodePrinc.SelectNodes(".//*") 'Donam els nodes fills
                        _posNodePrincipalAnt = _posNodePrincipal
                        _posNodeFill = 0
                    End If
                    If Not _nodesFills Is Nothing Then
                        Do While _posNodeFill < _nodesFills.Count And (Not enc)
                            'Buscar una celda que pugui ser convertible
                            Dim nodeFill As XmlNode = _nodesFills.Item(_posNodeFill)
                            Dim contextRef0X1 As XmlNode = nodeFill.Attributes.GetNamedItem("contextRef")
                            If Not contextRef0X1 Is Nothing Then 'pot ser una cel·la
                                contextRef1 = contextRef0X1.InnerText
                                ' The footnote is looked up by the id of the child fact.
                                Dim idNode = nodeFill.Attributes.GetNamedItem("id")
                                If Not idNode Is Nothing Then
                                    idNodeXbrl = idNode.InnerText 'amb l'identificador cerca el text de la nota al peu de l'XBRL
                                    notaPeu = _notesPeu.DonaTextNota(idNodeXbrl)
                                End If
                                DonaDadesNode(nodeFill, codiXBRL, valor, unitRef)
                                EstablirValorCamp(nodeFill, codiXBRL, nomTupla, contextRef1, unitRef, valor, dadesNode)
                                dadesNode.NotaPie = notaPeu
                                enc = True
                            Else 'Li encabesam el nom del node pare (en algunes tuples)
                                ' Descendants without contextRef are counted under "tuple@name" so
                                ' that conversion entries can match on the ancestor.
                                AfegirTuplaLlista(nomTupla & "@" & nodeFill.Name)
                            End If
                            contextRef0X1 = Nothing
                            _posNodeFill += 1
                        Loop
                    End If
                    If enc Then
                        ' The tuple element is left only once every descendant has been read.
                        ' Otherwise the positions stay where they are, so the next call resumes at
                        ' _posNodeFill without reloading the children or counting the tuple again.
                        If _posNodeFill = _nodesFills.Count Then
                            _posNodePrincipalAnt = _posNodePrincipal
                            _posNodePrincipal += 1
                        End If
                        Return True 'El porem tornar
                    End If
                End If
                contextRef0X = Nothing
            End If
            ' Reached when a top-level fact was found or a tuple had nothing left to read. Either
            ' way the next call starts at the following element.
            _posNodePrincipalAnt = _posNodePrincipal
            _posNodePrincipal += 1
        Loop
        'Si arriba aquí no hi ha més nodes per tractar
        Return enc
    End Function

    ''' <summary>
    ''' A partir del node XML que es passa per paràmetre torna
    ''' el codiXBRL, el valor a mostrar i l'unitRef propietat
    ''' associada a aquest node
    ''' </summary>
    ''' <param name="node">XmlNode a analitzar</param>
    ''' <param name="codiXBRL">Codi XBRL associat al node passat com a paràmetre</param>
    ''' <param name="valor">El valor a mostrar de l'XmlNode</param>
    ''' <param name="unitRef">Si el node és importable torna la mesura amb la que ha vingut el camp passat per implementar en els camps import de les plantilles</param>
    Private Sub DonaDadesNode(ByVal node As XmlNode, ByRef codiXBRL As String, ByRef valor As String, ByRef unitRef As String)
        ' A null node leaves all three ByRef arguments unchanged.
        If node Is Nothing Then Return
        Dim prefix As String = node.Prefix
        ' The document's prefix is swapped for the one the conversion file uses for the same
        ' namespace URI, so the key does not depend on the prefix the author chose.
        prefix = _espaiNoms.NamespaceCuest2NamespaceConversio(prefix)
        codiXBRL = prefix & ":" & node.LocalName
        valor = node.InnerText
        'Los documentos XBRL llegan con \n como separador de retornos, pero se espera \r\n
        ' Se convierten para que TextBox no formate y KeyDown no falle.
        If Not valor.Contains(ControlChars.Cr) Then
            ' Only text containing no CR at all is converted. "a\nb" becomes "a\r\nb", while text
            ' that already contains a CR, even mixed with bare LFs, is left unchanged.
            valor = valor.Replace(ControlChars.Lf, ControlChars.CrLf)
        End If
        Dim unitRef0X As XmlNode = node.Attributes.GetNamedItem("unitRef")
        If Not unitRef0X Is Nothing Then
            unitRef = unitRef0X.InnerText
        Else
            ' Cleared so that a value from the previous node does not carry over through the ByRef
            ' argument.
            unitRef = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Donada la informació associada al node actual es conviert, com a màxim, a:
    ''' 1 node amb codi de clau de la taula d'importació directe
    ''' 1 node amb codi de clau de la taula d'importació directe, i un altre a la de d'import indirecte.
    ''' </summary>
    ''' <param name="node">Node a processar</param>
    ''' <param name="codiClauXBRL">Codi XBRL associat al node XML que es vol importar</param>
    ''' <param name="nomTupla">Nom de la Tupla a la que pertany el node</param>
    ''' <param name="contexRef">Identifica el id del node del contexte determinat associat al node actual</param>
    ''' <param name="unitRef">Identifica la moneda del node XML </param>
    ''' <param name="valor">Valor textual del node que es vol importar (si no és el que volem es cerquen els seus fills (per axemple si es bancs en un node i en un del filla en un altra)</param>
    ''' <param name="dadesNode">Conté un objecte amb informació associada al node que es vol importar</param>
    ''' <remarks></remarks>
    Private Sub EstablirValorCamp(ByVal node As XmlNode, ByVal codiClauXBRL As String, ByVal nomTupla As String, ByVal contexRef As String, ByVal unitRef As String, ByVal valor As String, ByRef dadesNode As DadesImportacioNode)
        Dim dadesConversio As DadesConversio = Nothing
        Dim lstDadesConversio As List(Of DadesConversio)
        Dim rolActual As String = String.Empty
        Dim esImport As Boolean
        Dim i As Integer
        Dim nomGerma As String
        Dim nomAntecesor As String
        Dim trobat As Boolean
        Dim ordreTupla As Integer
        Dim nivellAntecesor As Integer
        Dim tuplaTra As TuplaTractada
        Dim nivellGerma As Integer
        Dim codiCamp As String
        Dim nodeAntecesor As XmlNode
        Dim numPagina As Integer = 0
        Try
            'Al treballar amb dimensions el node ja pot estar associat a més d'un valor d'una mateixa taxonomia
            'Trobar dimensió 
            rolActual = _contextes.Contexte2Rol(contexRef)
            esImport = False
            ' Only facts that carry a unitRef can be flagged as amounts.
            If unitRef.Length > 0 Then
                esImport = _unitats.EsUnitatMonetaria(unitRef)
            End If
            ' Loaded once, on first use. A conversor set later does not refresh this list.
            If _llistaClausXXXX Is Nothing Then _llistaClausXXXX = _conversor.DonaClausTractarXXXX
            If Me.EsClauXXXX(codiClauXBRL) Then 'es tracta de valors que es converteixen per defecte amb XXXX+ordre tupla
                ' Example: "p:Elem.05" becomes "p:Elem.XXXX". A code with no dot after position 0
                ' is left as it is.
                codiClauXBRL = TractarXXXX(codiClauXBRL)
            End If

            Dim dadesDimensio As Contexte.escenari = _contextes.Contexte2EtiquetaColumna(contexRef) 'donam l'etiqueta de la dimensió si es tracte d'un element posat en columnes per l'entitat
            Dim etiquetaDim As String
            Dim etiquetaMemb As String
            If Not dadesDimensio Is Nothing Then
                etiquetaDim = dadesDimensio.etiqueta
                etiquetaMemb = dadesDimensio.dimensio
                numPagina = dadesDimensio.numPagina
            Else
                etiquetaDim = String.Empty
                etiquetaMemb = String.Empty
                numPagina = 0
            End If
            If etiquetaDim <> String.Empty Then  'tenim la nota amb una dimensió associada
                ' The key becomes "code@label" so the conversion file can hold one entry per
                ' dimension column.
                codiClauXBRL = codiClauXBRL & "@" & etiquetaDim
            End If
            lstDadesConversio = New List(Of DadesConversio)
            lstDadesConversio = _conversor.CodiXBRL2CodiClau(codiClauXBRL, nomTupla, rolActual)
            ' A single match is taken without checking dimension, sibling, ancestor or tuple
            ' order.
            If lstDadesConversio.Count = 1 Then
                dadesConversio = lstDadesConversio(0)
            Else   'hi ha més d'una coincidencia amb el mateix codi de clau (possiblement la dimensio i membre garanteixen la coincidencia
                ' With several matches, the first candidate that passes one of these tests wins,
                ' checked in this order: the same dimension member; a sibling named nomGerma under
                ' the ancestor at nivellGerma; an ancestor named nomAntecesor at nivellAntecesor,
                ' compared case-insensitively; or, when neither name is set, the tuple order
                ' alone. For tuple candidates the order is compared with the count kept by
                ' AfegirTuplaLlista.
                For i = 0 To lstDadesConversio.Count - 1
                    dadesConversio = lstDadesConversio(i)
                    If etiquetaMemb <> String.Empty Then
                        If dadesConversio.Dimensio = etiquetaMemb Then
                            trobat = True
                        End If
                    End If
                    If trobat Then
                        Exit For
                    End If
                    nomGerma = dadesConversio.nomGerma
                    ordreTupla = dadesConversio.ordreTupla
                    nomAntecesor = dadesConversio.antecesor
                    nivellAntecesor = dadesConversio.nivellAntecesor
                    nivellGerma = dadesConversio.nivellGerma
                    If nomGerma <> String.Empty Then
                        ' Level 0 is treated as the parent.
                        If nivellGerma = 0 Then nivellGerma = 1
                        nodeAntecesor = Utils.DonaNodeAntecessor(node, nivellGerma)
                        Dim germanes As XmlNodeList = nodeAntecesor.SelectNodes(".//" & nomGerma, _manager)
                        If germanes.Count > 0 Then
                            If ordreTupla > 0 Then 'e tipus tupla
                                ' The key must already have been registered by AfegirTuplaLlista.
                                ' A missing key throws, and the Catch below rewraps it.
                                tuplaTra = _llistaTuplesTractades(nomTupla)
                                If ordreTupla = tuplaTra.numVegades Then
                                    trobat = True
                                End If
                            Else
                                'si hi ha un germà que tingui nom nomGerma, llavors sí
                                trobat = True
                            End If
                        End If
                    End If
                    If trobat Then
                        Exit For
                    End If
                    If nomAntecesor <> String.Empty Then
                        nodeAntecesor = Utils.DonaNodeAntecessor(node, nivellAntecesor)
                        If Not nodeAntecesor Is Nothing AndAlso nodeAntecesor.Name.ToUpper = nomAntecesor.ToUpper Then
                            If ordreTupla > 0 Then 'e tipus tupla
                                ' Counts for this key come from the "tuple@child" entries added
                                ' for descendants without contextRef.
                                tuplaTra = _llistaTuplesTractades(nomTupla & "@" & nodeAntecesor.Name)
                                If ordreTupla = tuplaTra.numVegades Then  'hem arribat al node
                                    trobat = True
                                End If
                            Else
                                trobat = True
                            End If
                        End If
                    End If
                    If trobat Then
                        Exit For
                    End If
                    'Sense nom de germà ni nom d'antecessor només es compara l'ordre de la tupla
                    If nomGerma = String.Empty AndAlso nomAntecesor = String.Empty Then
                        If ordreTupla > 0 Then 'e tipus tupla
                            tuplaTra = _llistaTuplesTractades(nomTupla)
                            If ordreTupla = tuplaTra.numVegades Then
                                trobat = True 'hem arribat al node
                            End If
                        End If
                    End If
                    If trobat Then
                        Exit For
                    End If
                Next i

                If Not trobat Then
                    ' Zero matches also end here, so dadesNode keeps whatever the caller passed
                    ' in, apart from NotaPie, which ImportarNode still sets.
                    Exit Sub 'No hi ha hagut coincidencia
                End If
            End If
            Dim esValorTrobat As Boolean = True

            If dadesConversio.llistaConversio <> String.Empty Then
                ' valor is overwritten with the list code, and the result says whether the value
                ' was found in the list.
                esValorTrobat = _conversorLlistes.CodiXBRL2CodiLLista(dadesConversio.llistaConversio, valor, dadesConversio.retornarMateixValor, valor)
            End If

            codiCamp = dadesConversio.codiCamp

            Dim camps As String() = codiCamp.Split(","c)

            If camps.Length > 1 Then
                tuplaTra = _llistaTuplesTractades(nomTupla)
                ' A trailing "X" is not a field code and is dropped before indexing.
                If camps(camps.Length - 1) = "X" Then
                    Array.Resize(camps, camps.Length - 1)
                End If

                ' Wraps past the last field onto a new page. Example: "A,B,X" becomes A and B; the
                ' third occurrence of the tuple resets the count to 1 and raises the page from 0
                ' to 1, giving field A on page 1. TuplaTractada is a class, so the reset is kept
                ' in the dictionary.
                If tuplaTra.numVegades > camps.Length Then
                    tuplaTra.numVegades = 1
                    tuplaTra.numPagina += 1
                End If
                Dim index As Integer = tuplaTra.numVegades - 1
                dadesNode.CodiCamp = camps(index)
                dadesNode.NumeroPagina = tuplaTra.numPagina
            Else
                dadesNode.CodiCamp = dadesConversio.codiCamp
                dadesNode.NumeroPagina = numPagina
            End If

            dadesNode.CodiXBRL = codiClauXBRL
            dadesNode.EsImport = esImport
            dadesNode.Valor = valor
            dadesNode.ValorTrobatLLista = esValorTrobat

        Catch ex As Exception
            ' At this point codiClauXBRL already includes any XXXX or @label change made above.
            Throw New Exception("EstablirValorCamp codiClauXBRL: " & codiClauXBRL & " nomtupla: " & nomTupla, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This is a substring match, so any key containing a listed value counts.
    ''' </summary>
    Private Function EsClauXXXX(ByVal codiClauXBRL As String) As Boolean
        If _llistaClausXXXX Is Nothing Then
            Return False
        End If
        For Each valor As String In _llistaClausXXXX
            If codiClauXBRL.Contains(valor) Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TractarXXXX(ByVal codiXBRL As String) As String
        Dim codi = codiXBRL
        Dim pos As Integer = codi.LastIndexOf(".")
        If pos > 0 Then
            codi = codi.Substring(0, pos + 1)
            codi = codi & "XXXX"
        End If
        Return codi
    End Function

    ''' <summary>
    ''' TuplaTractada is a class, so incrementing through the retrieved reference updates the stored
    ''' entry.
    ''' </summary>
    Private Sub AfegirTuplaLlista(ByVal nom As String)
        Dim tupla As TuplaTractada
        If _llistaTuplesTractades.ContainsKey(nom) Then
            tupla = _llistaTuplesTractades.Item(nom)
            tupla.numVegades += 1
        Else
            tupla = New TuplaTractada
            tupla.nom = nom
            tupla.numVegades = 1
            _llistaTuplesTractades.Add(nom, tupla)
        End If
    End Sub
End Class

''' <summary>
''' numPagina starts at 0 and grows each time the field list of a multi-field code wraps.
''' </summary>
Public Class TuplaTractada
    Public nom As String
    Public numVegades As Integer
    Public numPagina As Integer = 0
End Class
