Imports System.Xml

''' <summary>
''' Llistes de valors: cada codi de la llista del qüestionari amb el seu valor XBRL.
''' &lt;ConversionListas&gt;&lt;Lista&gt;&lt;Nombre&gt;SINO&lt;/Nombre&gt;&lt;Valor&gt;&lt;CodigoLista&gt;1&lt;/CodigoLista&gt;&lt;CodigoXBRL&gt;true&lt;/CodigoXBRL&gt;&lt;/Valor&gt;&lt;/Lista&gt;&lt;/ConversionListas&gt;
''' </summary>
Public Class ConversioLlistes
    Private _llistes As New Dictionary(Of String, List(Of KeyValuePair(Of String, String)))

    ''' <summary>
    ''' Sense fitxer en aquesta ruta (per exemple una ruta buida) no hi ha cap llista.
    ''' </summary>
    Public Sub New(ByVal rutaFitxerConversioLlistes As String)
        If Not String.IsNullOrEmpty(rutaFitxerConversioLlistes) AndAlso IO.File.Exists(rutaFitxerConversioLlistes) Then
            Dim doc As New XmlDocument
            doc.Load(rutaFitxerConversioLlistes)
            Carregar(doc)
        End If
    End Sub

    Public Sub New(ByVal doc As XmlDocument)
        Carregar(doc)
    End Sub

    ''' <summary>
    ''' El valor XBRL del codi de llista. Si no hi és, torna el mateix valor i esValorTrobat és False.
    ''' </summary>
    Public Function CodiLlista2CodiXBRL(ByVal nomLlista As String, ByVal valor As String, ByRef esValorTrobat As Boolean) As String
        esValorTrobat = False
        If _llistes.ContainsKey(nomLlista) Then
            For Each parella In _llistes(nomLlista)
                If parella.Key = valor Then
                    esValorTrobat = True
                    Return parella.Value
                End If
            Next
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Posa a valor el codi de llista del valor XBRL i torna True. Si no hi és, torna False i
    ''' valor queda com estava amb retornarMateixValor, o buit sense.
    ''' </summary>
    Public Function CodiXBRL2CodiLLista(ByVal nomLlista As String, ByVal valorXBRL As String, ByVal retornarMateixValor As Boolean, ByRef valor As String) As Boolean
        If _llistes.ContainsKey(nomLlista) Then
            For Each parella In _llistes(nomLlista)
                If parella.Value = valorXBRL Then
                    valor = parella.Key
                    Return True
                End If
            Next
        End If
        valor = If(retornarMateixValor, valorXBRL, String.Empty)
        Return False
    End Function

    Private Sub Carregar(ByVal doc As XmlDocument)
        _llistes.Clear()
        For Each nodeLlista As XmlNode In doc.SelectNodes("//Lista")
            Dim nom As String = Utils.DonaValorNodeFill(nodeLlista, "Nombre")
            If Not _llistes.ContainsKey(nom) Then
                _llistes.Add(nom, New List(Of KeyValuePair(Of String, String)))
            End If
            For Each nodeValor As XmlNode In nodeLlista.SelectNodes("./Valor")
                _llistes(nom).Add(New KeyValuePair(Of String, String)(Utils.DonaValorNodeFill(nodeValor, "CodigoLista"), Utils.DonaValorNodeFill(nodeValor, "CodigoXBRL")))
            Next
        Next
    End Sub
End Class
