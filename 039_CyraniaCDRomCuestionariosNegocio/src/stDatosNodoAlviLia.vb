''' <summary>
''' Holds the metadata that CreaNodo writes as attributes of one XML node: code, name, description
''' and kind, plus precision and scale for numeric nodes or length for string nodes; the constructor
''' fills all seven fields in parameter order.
''' </summary>
Public Structure stDatosNodoAlviLia
    Public Enum eTipoNodo
        Numerico
        Cadena
    End Enum

    Public evneniaCode As String
    Public evneniaName As String
    Public evneniaDescription As String
    Public evneniaType As eTipoNodo
    Public evneniaPrecision As Integer
    Public evneniaScale As Integer
    Public evneniaLength As Integer

    Public Sub New(ByVal code As String, ByVal name As String, ByVal description As String, ByVal type As eTipoNodo, ByVal precision As Integer, ByVal scale As Integer, ByVal length As Integer)
        evneniaCode = code
        evneniaName = name
        evneniaDescription = description
        evneniaType = type
        evneniaPrecision = precision
        evneniaScale = scale
        evneniaLength = length
    End Sub
End Structure
