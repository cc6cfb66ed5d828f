' Reads an XML catalogue of questionnaire types and turns one of its TipoCuestionario elements
' into a DadesTipusQuestionari. The catalogue is loaded once, from a file path or an existing
' XmlDocument, and every lookup runs XPath against that same document. A type can be found by a
' taxonomy URI or by its type code, and the matched element's child texts fill the data object.
' Its Namespaces block is turned into two dictionaries that map in opposite directions.
Imports System.Xml

''' <summary>
''' Plain data holder for one questionnaire type; the taxonomy URI, conversion files, code, subtype,
''' export template and description start as empty strings and both dictionaries start empty.
''' </summary>
Public Class DadesTipusQuestionari
  Private _taxonomia As String = String.Empty
  Private _fitxerConversio As String = String.Empty
  Private _fitxerConversioLlistes As String = String.Empty
  Private _codiTipus As String = String.Empty
  Private _subTipusQuestionari As String = String.Empty
  Private _plantillaExportacio As String = String.Empty
  Private _descripcioTipus As String = String.Empty
  Private _hiHaUnitatsEuros As Boolean = False
  Private _exerciciInicial As Integer = 0
  Private _exerciciFinal As Integer = 0
  Private _idEmpresa As String = String.Empty
  ''' <summary>
  ''' Maps a namespace location to its Id; ColIdCuestHttp holds the same pairs keyed the other way.
  ''' </summary>
  Private _colHttpIdCuest As New Dictionary(Of String, String)
  Private _colIdCuestHttp As New Dictionary(Of String, String)

  Public Property Taxonomia() As String
    Get
      Return _taxonomia
    End Get
    Set(ByVal value As String)
      _taxonomia = value
    End Set
  End Property

  Public Property FitxerConversio() As String
    Get
      Return _fitxerConversio
    End Get
    Set(ByVal value As String)
      _fitxerConversio = value
    End Set
  End Property

  Public Property FitxerConversioLlistes() As String
    Get
      Return _fitxerConversioLlistes
    End Get
    Set(ByVal value As String)
      _fitxerConversioLlistes = value
    End Set
  End Property

  Public Property CodiTipus() As String
    Get
      Return _codiTipus
    End Get
    Set(ByVal value As String)
      _codiTipus = value
    End Set
  End Property

  Public Property SubtipusQuestionari() As String
    Get
      Return _subTipusQuestionari
    End Get
    Set(ByVal value As String)
      _subTipusQuestionari = value
    End Set
  End Property

  Public Property PlantillaExportacio() As String
    Get
      Return _plantillaExportacio
    End Get
    Set(ByVal value As String)
      _plantillaExportacio = value
    End Set
  End Property

  Public Property DescripcioTipus() As String
    Get
      Return _descripcioTipus
    End Get
    Set(ByVal value As String)
      _descripcioTipus = value
    End Set
  End Property

  ''' <summary>
  ''' DonaDadesTipusQuestionari does not set this flag, the two years or IdEmpresa, so they keep
  ''' their defaults unless a caller assigns them.
  ''' </summary>
  Public Property HiHaUnitatsEuros() As Boolean
    Get
      Return _hiHaUnitatsEuros
    End Get
    Set(ByVal value As Boolean)
      _hiHaUnitatsEuros = value
    End Set
  End Property

  Public Property ExerciciInicial() As Integer
    Get
      Return _exerciciInicial
    End Get
    Set(ByVal value As Integer)
      _exerciciInicial = value
    End Set
  End Property

  Public Property ExerciciFinal() As Integer
    Get
      Return _exerciciFinal
    End Get
    Set(ByVal value As Integer)
      _exerciciFinal = value
    End Set
  End Property

  Public Property IdEmpresa() As String
    Get
      Return _idEmpresa
    End Get
    Set(ByVal value As String)
      _idEmpresa = value
    End Set
  End Property

  Public Property ColHttpIdCuest() As Dictionary(Of String, String)
    Get
      Return _colHttpIdCuest
    End Get
    Set(ByVal value As Dictionary(Of String, String))
      _colHttpIdCuest = value
    End Set
  End Property

  Public Property ColIdCuestHttp() As Dictionary(Of String, String)
    Get
      Return _colIdCuestHttp
    End Get
    Set(ByVal value As Dictionary(Of String, String))
      _colIdCuestHttp = value
    End Set
  End Property

End Class


Public Class TipusQuestionari
  Private _doc As XmlDocument

  Private Const NODE_TIPUSQUESTIONARI As String = "TipoCuestionario"
  Private Const NODE_TAXONOMIA As String = "Taxonomia"
  Private Const NODE_FITXERCONVERSIO As String = "FicheroConversion"
  Private Const NODE_FITXERCONVERSIOLLISTES As String = "FicheroConversionListas"
  Private Const NODE_CODITIPUS As String = "CodigoTipo"
  Private Const NODE_SUBTIPUSCQUESTIONARI As String = "SubtipoCuestionario"
  Private Const NODE_PLANTILLAEXPORTACIO As String = "PlantillaExportacion"
  Private Const NODE_PLANTILLAIMPORTACIO As String = "PlantillaImportacion"
  Private Const NODE_DESCRIPCIOTIPUS As String = "DescripcionTipo"
  Private Const NODE_NAMESPACES As String = "Namespaces"
  Private Const NODE_NAMESPACE As String = "Namespace"
  Private Const NODE_NAMESPACEID As String = "Id"
  Private Const NODE_NAMESPACELOCAL As String = "Localizacion"

  ''' <summary>
  ''' A missing file throws with the resource message; an existing but malformed file makes Load
  ''' throw instead.
  ''' </summary>
  Public Sub New(ByVal rutaFitxer As String)
    If (System.IO.File.Exists(rutaFitxer)) Then
      _doc = New XmlDocument
      _doc.Load(rutaFitxer)
    Else
      Throw New Exception(My.Resources.Missatges.FicheroTiposCuestionarioNoDisponible)
    End If
  End Sub

  Public Sub New(ByVal xmlDoc As XmlDocument)
    _doc = xmlDoc
  End Sub

  ''' <summary>
  ''' Returns one entry per TipoCuestionario anywhere in the document, in document order, with
  ''' duplicates kept and an empty string when the element has no Taxonomia child.
  ''' </summary>
  Public Function DonaUrisTaxonomies() As List(Of String)
    Dim rv As New List(Of String)
    Dim uriTaxonomia As String
    For Each nodeTipusQuest As XmlNode In _doc.SelectNodes("//" & NODE_TIPUSQUESTIONARI)
      uriTaxonomia = Utils.DonaValorNodeFill(nodeTipusQuest, NODE_TAXONOMIA)
      rv.Add(uriTaxonomia)
    Next
    Return rv
  End Function


  ''' <summary>
  ''' The XPath keeps the first type whose Taxonomia text is contained in the given URI, so a
  ''' Taxonomia of "abc/2010" matches the argument "abc/2010/entry.xsd". When nothing matches, an
  ''' empty DadesTipusQuestionari is returned, never Nothing.
  ''' </summary>
  Public Function DonaDadesTipusQuestionari_PerUriTaxonomia(uriTaxonima As String) As DadesTipusQuestionari
    Dim rv As New DadesTipusQuestionari()
    Dim nodeTipus As XmlNode = _doc.SelectSingleNode("//" & NODE_TIPUSQUESTIONARI & "[" & NODE_TAXONOMIA & "[contains(" & LiteralXPath(uriTaxonima) & ",.)]]")
    If Not nodeTipus Is Nothing Then
      rv = DonaDadesTipusQuestionari(nodeTipus)
    End If
    Return rv
  End Function

  Public Function DonaDadesTipusQuestionari_PerCodiTipus(codiTipus As String) As DadesTipusQuestionari
    Dim rv As New DadesTipusQuestionari()
    ' Matches the CodigoTipo text exactly; the first match in document order wins and no match
    ' gives an empty object.
    Dim nodeTipus As XmlNode = _doc.SelectSingleNode("//" & NODE_TIPUSQUESTIONARI & "[" & NODE_CODITIPUS & "=" & LiteralXPath(codiTipus) & "]")
    If Not nodeTipus Is Nothing Then
      rv = DonaDadesTipusQuestionari(nodeTipus)
    End If
    Return rv
  End Function

  ''' <summary>
  ''' XPath 1.0 string literals have no escape character, so a value containing an apostrophe is
  ''' split into a concat call. For example, O'Brien becomes concat('O',"'",'Brien'). A Nothing
  ''' value becomes ''.
  ''' </summary>
  Private Shared Function LiteralXPath(ByVal valor As String) As String
    If valor Is Nothing Then
      valor = String.Empty
    End If
    If Not valor.Contains("'") Then
      Return "'" & valor & "'"
    End If
    Return "concat('" & valor.Replace("'", "',""'"",'") & "')"
  End Function

  Private Function DonaDadesTipusQuestionari(ByVal nodeRelacio As XmlNode) As DadesTipusQuestionari
    ' Each field comes from the first child element of that name, or an empty string when the
    ' child is absent.
    Dim rv As New DadesTipusQuestionari()
    If Not nodeRelacio Is Nothing Then
      With rv
        .Taxonomia = Utils.DonaValorNodeFill(nodeRelacio, NODE_TAXONOMIA)
        .FitxerConversio = Utils.DonaValorNodeFill(nodeRelacio, NODE_FITXERCONVERSIO)
        .FitxerConversioLlistes = Utils.DonaValorNodeFill(nodeRelacio, NODE_FITXERCONVERSIOLLISTES)
        .CodiTipus = Utils.DonaValorNodeFill(nodeRelacio, NODE_CODITIPUS)
        .SubtipusQuestionari = Utils.DonaValorNodeFill(nodeRelacio, NODE_SUBTIPUSCQUESTIONARI)
        .PlantillaExportacio = Utils.DonaValorNodeFill(nodeRelacio, NODE_PLANTILLAEXPORTACIO)
        .DescripcioTipus = Utils.DonaValorNodeFill(nodeRelacio, NODE_DESCRIPCIOTIPUS)
        ' Fresh dictionaries are created per call so that results from separate lookups never
        ' share a map.
        .ColHttpIdCuest = New Dictionary(Of String, String)
        .ColIdCuestHttp = New Dictionary(Of String, String)
        DonaTransformacioNamespaces(.ColHttpIdCuest, .ColIdCuestHttp, nodeRelacio.SelectSingleNode("./" & NODE_NAMESPACES))
      End With
    End If
    Return rv
  End Function

  ''' <summary>
  ''' Each Namespace child must have both Localizacion and Id children, or reading InnerText fails.
  ''' Dictionary.Add throws ArgumentException if a location or an Id repeats within one Namespaces
  ''' block.
  ''' </summary>
  Private Sub DonaTransformacioNamespaces(ByRef colHttpIdCuest As Dictionary(Of String, String), ByRef colIdCuestHttp As Dictionary(Of String, String), ByVal node As XmlNode)
    If Not node Is Nothing Then
      For Each nodeNmsp As XmlNode In node.SelectNodes("./" & NODE_NAMESPACE)
        Dim NmspLocal As String = nodeNmsp.SelectSingleNode("./" & NODE_NAMESPACELOCAL).InnerText
        Dim nmspId As String = nodeNmsp.SelectSingleNode("./" & NODE_NAMESPACEID).InnerText
        colHttpIdCuest.Add(NmspLocal, nmspId)
        colIdCuestHttp.Add(nmspId, NmspLocal)
      Next
    End If
  End Sub

End Class
