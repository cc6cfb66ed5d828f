''' <summary>
''' Pairs a product type value with its raw byte content, both set together through the constructor.
''' </summary>
Public Structure datosProducto

    Public tipoProducto As eTipoProducto
    Public contenido() As Byte

    Public Sub New(ByVal tipo As eTipoProducto, ByVal cont() As Byte)
        Me.tipoProducto = tipo
        Me.contenido = cont
    End Sub

End Structure
