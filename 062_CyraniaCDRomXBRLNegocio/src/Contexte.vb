Imports System.Xml

''' <summary>
''' Contextos d'un document XBRL. El rol d'un context surt de l'any de la seva data final (o
''' instant): ACTUAL per a l'últim exercici del document, ANTERIOR per al previ i ANTERIOR2,
''' ANTERIOR3... per als altres. Els contextos amb dimensions (hipercub) tenen a més un escenari:
''' la dimensió (etiqueta de la columna) i el seu membre.
''' </summary>
Public Class Contexte
    Public Const ROL_ACTUAL As String = "ACTUAL"
    Public Const ROL_ANTERIOR As String = "ANTERIOR"

    ''' <summary>
    ''' etiqueta: la dimensió (eix) del context; dimensio: el membre d'aquesta dimensió.
    ''' </summary>
    Public Class Escenari
        Public etiqueta As String = String.Empty
        Public dimensio As String = String.Empty
        Public numPagina As Integer = 0
    End Class

    Private _doc As XmlDocument
    Private _anysContextes As New Dictionary(Of String, Integer)
    Private _escenaris As New Dictionary(Of String, Escenari)
    Private _exerciciInicial As Integer = 0
    Private _exerciciFinal As Integer = 0
    Private _identificadorEmpresa As String = String.Empty

    Public Sub New(ByVal doc As XmlDocument)
        _doc = doc
    End Sub

    Public ReadOnly Property ExerciciInicialContextes() As Integer
        Get
            Return _exerciciInicial
        End Get
    End Property

    Public ReadOnly Property ExerciciFinalContextes() As Integer
        Get
            Return _exerciciFinal
        End Get
    End Property

    ''' <summary>
    ''' L'identificador de l'entitat del primer context que en té.
    ''' </summary>
    Public ReadOnly Property IdentificadorEmpresa() As String
        Get
            Return _identificadorEmpresa
        End Get
    End Property

    ''' <summary>
    ''' Llegeix l'any de cada context. Un context sense data llegible queda sense rol.
    ''' </summary>
    Public Sub CarregarContextes(ByVal manager As XmlNamespaceManager)
        _anysContextes.Clear()
        _exerciciInicial = 0
        _exerciciFinal = 0
        For Each nodeContext As XmlNode In _doc.SelectNodes("//xbrli:xbrl/xbrli:context", manager)
            Dim idNode As XmlNode = nodeContext.Attributes.GetNamedItem("id")
            If idNode Is Nothing Then Continue For
            Dim nodeData As XmlNode = nodeContext.SelectSingleNode("./xbrli:period/xbrli:instant", manager)
            If nodeData Is Nothing Then
                nodeData = nodeContext.SelectSingleNode("./xbrli:period/xbrli:endDate", manager)
            End If
            Dim any As Integer
            If nodeData IsNot Nothing AndAlso nodeData.InnerText.Trim().Length >= 4 AndAlso Integer.TryParse(nodeData.InnerText.Trim().Substring(0, 4), any) Then
                _anysContextes(idNode.InnerText) = any
                If _exerciciInicial = 0 OrElse any < _exerciciInicial Then _exerciciInicial = any
                If any > _exerciciFinal Then _exerciciFinal = any
            End If
            If _identificadorEmpresa = String.Empty Then
                Dim nodeIdentificador As XmlNode = nodeContext.SelectSingleNode("./xbrli:entity/xbrli:identifier", manager)
                If nodeIdentificador IsNot Nothing Then
                    _identificadorEmpresa = nodeIdentificador.InnerText.Trim()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Els contextos amb un membre explícit (xbrldi:explicitMember, al segment o a l'escenari)
    ''' guarden la dimensió i el membre del primer que tenen.
    ''' </summary>
    Public Sub CarregarContextesHipercub(ByVal manager As XmlNamespaceManager)
        _escenaris.Clear()
        For Each nodeContext As XmlNode In _doc.SelectNodes("//xbrli:xbrl/xbrli:context", manager)
            Dim idNode As XmlNode = nodeContext.Attributes.GetNamedItem("id")
            Dim nodeMembre As XmlNode = nodeContext.SelectSingleNode(".//*[local-name()='explicitMember']")
            If idNode IsNot Nothing AndAlso nodeMembre IsNot Nothing Then
                Dim esc As New Escenari
                Dim nodeDimensio As XmlNode = nodeMembre.Attributes.GetNamedItem("dimension")
                If nodeDimensio IsNot Nothing Then esc.etiqueta = nodeDimensio.InnerText.Trim()
                esc.dimensio = nodeMembre.InnerText.Trim()
                _escenaris(idNode.InnerText) = esc
            End If
        Next
    End Sub

    ''' <summary>
    ''' Un context desconegut, o sense data, dóna el rol buit.
    ''' </summary>
    Public Function Contexte2Rol(ByVal idContexte As String) As String
        If idContexte Is Nothing OrElse Not _anysContextes.ContainsKey(idContexte) Then
            Return String.Empty
        End If
        Dim diferencia As Integer = _exerciciFinal - _anysContextes(idContexte)
        If diferencia = 0 Then Return ROL_ACTUAL
        If diferencia = 1 Then Return ROL_ANTERIOR
        Return ROL_ANTERIOR & diferencia.ToString()
    End Function

    ''' <summary>
    ''' Nothing quan el context no té dimensions.
    ''' </summary>
    Public Function Contexte2EtiquetaColumna(ByVal idContexte As String) As Escenari
        If idContexte IsNot Nothing AndAlso _escenaris.ContainsKey(idContexte) Then
            Return _escenaris(idContexte)
        End If
        Return Nothing
    End Function
End Class
