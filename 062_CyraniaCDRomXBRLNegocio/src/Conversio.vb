Imports System.Xml

''' <summary>
''' Taula de conversió entre els codis de clau del qüestionari i els codis XBRL. Cada element
''' Clave del fitxer és una entrada (DadesConversio):
''' &lt;Conversion&gt;&lt;Clave&gt;&lt;CodigoXBRL&gt;p:Elem&lt;/CodigoXBRL&gt;&lt;CodigoCampo&gt;1234&lt;/CodigoCampo&gt;&lt;Rol&gt;ACTUAL&lt;/Rol&gt;&lt;/Clave&gt;&lt;/Conversion&gt;
''' Els altres fills opcionals: CambiarCodigo, Tupla, OrdenTupla, Hermano, NivelHermano,
''' HermanoLibre, ListaValoresHermanoLibre, ListaConversion, RetornarMismoValor, CodigoCampo2,
''' Valor2, Antecesor, NivelAntecesor i Dimension.
''' </summary>
Public Class Conversio
    Private Const NODE_CLAU As String = "Clave"
    Private Const CADENA_XXXX As String = "XXXX"

    Private _llistaConversions As New List(Of DadesConversio)

    ''' <summary>
    ''' Un fitxer que no existeix o no és XML fa fallar la càrrega de l'XmlDocument.
    ''' </summary>
    Public Sub New(ByVal rutaFitxerConversio As String)
        Dim doc As New XmlDocument
        doc.Load(rutaFitxerConversio)
        Carregar(doc)
    End Sub

    Public Sub New(ByVal doc As XmlDocument)
        Carregar(doc)
    End Sub

    ''' <summary>
    ''' La primera entrada amb aquest codi de camp, sol o dins d'una llista "A,B,X". Nothing si
    ''' no n'hi ha cap.
    ''' </summary>
    Public Function CodiClau2CodiXBRL(ByVal codiCamp As String) As DadesConversio
        For Each dades As DadesConversio In _llistaConversions
            If dades.codiCamp = codiCamp OrElse Array.IndexOf(dades.codiCamp.Split(","c), codiCamp) >= 0 Then
                Return dades
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Totes les entrades amb aquest codi XBRL, tupla i rol.
    ''' </summary>
    Public Function CodiXBRL2CodiClau(ByVal codiXBRL As String, ByVal nomTupla As String, ByVal rol As String) As List(Of DadesConversio)
        Dim rv As New List(Of DadesConversio)
        For Each dades As DadesConversio In _llistaConversions
            If dades.codiXBRL = codiXBRL AndAlso dades.nomTupla = nomTupla AndAlso dades.rol = rol Then
                rv.Add(dades)
            End If
        Next
        Return rv
    End Function

    ''' <summary>
    ''' Els codis que es numeren amb l'ordre de la tupla ("p:Elem.XXXX"), sense el XXXX final:
    ''' "p:Elem.".
    ''' </summary>
    Public Function DonaClausTractarXXXX() As List(Of String)
        Dim rv As New List(Of String)
        For Each dades As DadesConversio In _llistaConversions
            If dades.codiXBRL.EndsWith("." & CADENA_XXXX) Then
                Dim clau As String = dades.codiXBRL.Substring(0, dades.codiXBRL.Length - CADENA_XXXX.Length)
                If Not rv.Contains(clau) Then rv.Add(clau)
            End If
        Next
        Return rv
    End Function

    Private Sub Carregar(ByVal doc As XmlDocument)
        _llistaConversions.Clear()
        For Each node As XmlNode In doc.SelectNodes("//" & NODE_CLAU)
            Dim dades As New DadesConversio
            dades.codiXBRL = Utils.DonaValorNodeFill(node, "CodigoXBRL")
            dades.codiCamp = Utils.DonaValorNodeFill(node, "CodigoCampo")
            dades.rol = Utils.DonaValorNodeFill(node, "Rol")
            dades.canviarCodi = DonaBoolea(node, "CambiarCodigo")
            dades.nomTupla = Utils.DonaValorNodeFill(node, "Tupla")
            dades.ordreTupla = DonaEnter(node, "OrdenTupla", dades.ordreTupla)
            dades.nomGerma = Utils.DonaValorNodeFill(node, "Hermano")
            dades.nivellGerma = DonaEnter(node, "NivelHermano", dades.nivellGerma)
            dades.nomGermaLliure = Utils.DonaValorNodeFill(node, "HermanoLibre")
            dades.llistaValorsGermaLLiure = Utils.DonaValorNodeFill(node, "ListaValoresHermanoLibre")
            dades.llistaConversio = Utils.DonaValorNodeFill(node, "ListaConversion")
            dades.retornarMateixValor = DonaBoolea(node, "RetornarMismoValor")
            dades.codiClau2 = Utils.DonaValorNodeFill(node, "CodigoCampo2")
            dades.valor2 = Utils.DonaValorNodeFill(node, "Valor2")
            dades.antecesor = Utils.DonaValorNodeFill(node, "Antecesor")
            dades.nivellAntecesor = DonaEnter(node, "NivelAntecesor", dades.nivellAntecesor)
            dades.Dimensio = Utils.DonaValorNodeFill(node, "Dimension")
            _llistaConversions.Add(dades)
        Next
    End Sub

    Private Shared Function DonaBoolea(ByVal node As XmlNode, ByVal nomNodeFill As String) As Boolean
        Dim valor As String = Utils.DonaValorNodeFill(node, nomNodeFill).Trim()
        Return valor = "1" OrElse String.Equals(valor, "true", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Un valor absent o no numèric deixa el valor per defecte.
    ''' </summary>
    Private Shared Function DonaEnter(ByVal node As XmlNode, ByVal nomNodeFill As String, ByVal perDefecte As Integer) As Integer
        Dim valor As Integer
        If Integer.TryParse(Utils.DonaValorNodeFill(node, nomNodeFill).Trim(), valor) Then
            Return valor
        End If
        Return perDefecte
    End Function
End Class
