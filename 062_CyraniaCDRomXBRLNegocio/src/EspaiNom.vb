Imports System.Xml
''' <summary>
''' Classe d'emmascaramanet de noms
''' </summary>
''' <remarks></remarks>
Public Class EspaiNom

    ''' <summary>
    ''' Emmagatema els namespaces associats a l'XBRL
    ''' </summary>
    ''' <remarks></remarks>
    Private _manager As XmlNamespaceManager
    ''' <summary>
    ''' Document XBRL del qual es recuperen els namespaces definits
    ''' </summary>
    ''' <remarks></remarks>
    Private _xmlDoc As XmlDocument

    Private Const URI_NAMESPACE_LINKBASE As String = "http://www.xbrl.org/2003/linkbase"

    ''' <summary>
    ''' Disposa la informació que ajuda a traduir els identificadors del Qüestionari al Conversor de qualsevol identificador utilitzat en el context del document
    ''' (exemples XXXX04    5360  CuentasAExtranjeros ...)
    ''' </summary>
    ''' <remarks></remarks>
    Private _colHttpIdConversio As Dictionary(Of String, String)
 
#Region "Properties"
    ''' <summary>
    ''' Establir el dicctionari de conversió de HttpId
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property colHttpIdConversio() As Dictionary(Of String, String)
        Set(ByVal value As Dictionary(Of String, String))
            _colHttpIdConversio = value
        End Set
  
    End Property
#End Region

    Public ReadOnly Property PrefixNamespaceLinkbase As String
        Get
            ' Only prefixes registered by DonaNamespaceManager are found, so read this after
            ' calling it. If there is none, the result is Nothing.
            Return _manager.LookupPrefix(URI_NAMESPACE_LINKBASE)
        End Get
    End Property

    Public Sub New(ByVal xmldoc As Xml.XmlDocument)
        _xmlDoc = xmldoc
        _manager = New XmlNamespaceManager(_xmlDoc.NameTable)
    End Sub

    ''' <summary>
    ''' Torna l'XmlnamespaceManager per al document XBRL
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DonaNamespaceManager() As XmlNamespaceManager
        ' The xbrli prefix is fixed to the instance namespace so XPath queries work whatever
        ' prefix the document uses.
        _manager.AddNamespace("xbrli", "http://www.xbrl.org/2003/instance")
        Dim xnode As XmlNode = _xmlDoc.SelectSingleNode("//xbrli:xbrl", _manager)
        Dim namespace_ As String
        Dim prefix As String
        If Not xnode Is Nothing Then
            For Each xdata As XmlNode In xnode.Attributes
                Dim nom As String = xdata.Name
                ' A length above 5 guarantees the six characters that Substring reads. Only
                ' prefixed declarations on the root xbrl element are registered; a default xmlns
                ' is not.
                If nom.Length > 5 Then
                    If nom.Substring(0, 6) = "xmlns:" Then
                        ' The document's own xbrli declaration is skipped so the fixed mapping
                        ' above stays in force.
                        If (nom = "xmlns:xbrli") Then
                            Continue For
                        End If
                        namespace_ = xdata.InnerText
                        Dim l As Integer = "xmlns:".Length
                        prefix = nom.Substring(l, nom.Length - l)
                        _manager.AddNamespace(prefix, namespace_)
                    End If
                End If
            Next
        End If
        Return _manager
    End Function

    ''' <summary>
    ''' Donat un Id de HTTP cuest torna un xsd namespace equivalent al fitxer de conversio
    ''' </summary>
    ''' <param name="idNamespaceCuest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NamespaceCuest2NamespaceConversio(ByVal idNamespaceCuest As String) As String
        ' With no namespaces registered, the prefix is returned unchanged.
        If _manager.GetNamespacesInScope(XmlNamespaceScope.ExcludeXml).Count = 0 Then
            Return idNamespaceCuest
        End If
        Dim http As String = _manager.LookupNamespace(idNamespaceCuest)
        ' The dictionary is keyed by namespace URI. A URI with no entry keeps the document's
        ' prefix.
        If http IsNot Nothing AndAlso _colHttpIdConversio.ContainsKey(http) Then
            Return _colHttpIdConversio(http)
        End If
        Return idNamespaceCuest
    End Function
End Class
