' Indexes the unit elements of a loaded XBRL instance by their id and records whether any unit
' measures euros. CarregarUnitats must run before EsUnitatMonetaria, because lookups only read the
' dictionary it fills.
Imports System.Xml

Public Class Unitat
  Private Const MESURA_EUROS As String = "iso4217:EUR"
  Private _hihaEuros As Boolean = False
  Private _doc As XmlDocument
  Private _llistaUnitats As Dictionary(Of String, String)

  Public ReadOnly Property HiHaUnitatsEuros() As Boolean
    Get
      Return _hihaEuros
    End Get
  End Property

  Public Sub New(ByVal doc As XmlDocument)
    _llistaUnitats = New Dictionary(Of String, String)
    _doc = doc
  End Sub

  ''' <summary>
  ''' The manager must map the xbrli prefix. Each unit needs an id attribute and a direct measure
  ''' child; a repeated id makes Add throw.
  ''' </summary>
  Public Sub CarregarUnitats(ByVal manager As XmlNamespaceManager)
    'Esborrem la llista cas que fos diferent estendre el CarregarUnitats
    _llistaUnitats.Clear()
    Dim llistaNodeUnitaas As XmlNodeList = _doc.SelectNodes("//xbrli:xbrl/xbrli:unit", manager)
    For Each nodeUnitat As XmlNode In llistaNodeUnitaas
      Dim mesura As String = nodeUnitat.SelectSingleNode("./xbrli:measure", manager).InnerText
      _llistaUnitats.Add(nodeUnitat.Attributes.GetNamedItem("id").InnerText, mesura)
      ' This is an exact string match, so only the literal iso4217:EUR value counts as euros.
      If mesura = MESURA_EUROS Then
        _hihaEuros = True
      End If
    Next
  End Sub

  ''' <summary>
  ''' An id that was never loaded throws KeyNotFoundException instead of returning False.
  ''' </summary>
  Public Function EsUnitatMonetaria(ByVal idmesura As String) As Boolean
    Return _llistaUnitats(idmesura) = MESURA_EUROS
  End Function
End Class
