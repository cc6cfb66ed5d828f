' Shared XML and code helpers: reading a child element's text, walking up a chosen number of
' ancestors, and prefixing numeric codes.
Imports System.Xml

Public Class Utils
  Public Shared Function DonaValorNodeFill(ByVal node As XmlNode, ByVal nomNodeFill As String) As String
    Dim rv As String = String.Empty
    If Not node Is Nothing Then
      ' Item returns the first child element with that name, so later duplicates are ignored.
      Dim nodeFill As XmlNode = node.Item(nomNodeFill)
      If Not nodeFill Is Nothing Then
        rv = nodeFill.InnerText
      End If
    End If
    Return rv
  End Function

  ''' <summary>
  ''' Level 0 returns the node and level 1 its parent. Level 3 takes the parent and then two more
  ''' steps, giving the great-grandparent. Walking past the root yields Nothing, and a negative
  ''' level also returns the parent.
  ''' </summary>
  Public Shared Function DonaNodeAntecessor(ByVal node As XmlNode, ByVal nivellAntecessor As Integer) As XmlNode
    Dim rv As XmlNode
    If nivellAntecessor = 0 Then
      rv = node
    ElseIf nivellAntecessor = 1 Then
      rv = node.ParentNode
    Else
      Dim nodeAux As XmlNode = node.ParentNode
      For i As Integer = 2 To nivellAntecessor
        If Not nodeAux Is Nothing Then
          nodeAux = nodeAux.ParentNode
        End If
      Next
      rv = nodeAux
    End If
    Return rv
  End Function

  ''' <summary>
  ''' Numeric codes gain a C prefix, so "123" becomes "C123", while "A12" is returned unchanged.
  ''' </summary>
  Public Shared Function CodigoExterna2CodigoGTC(codigo As String) As String
    Dim rv As String
    If IsNumeric(codigo) Then
      rv = "C" & codigo
    Else
      rv = codigo
    End If
    Return rv
  End Function

End Class
