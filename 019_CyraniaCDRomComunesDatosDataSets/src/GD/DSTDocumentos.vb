' Partial dataset class that adds factory methods and serialization helpers, all delegating to
' Utils. Text starting with "<" is deserialized into a new instance; other text, and byte arrays,
' are rebuilt by Utils.CrearDS and cast.
Namespace GD
Partial Public Class DSTDocumentos

    '<summary>
    '	Constructor que acepta dominios como parámetro para crear los dataset con los mismos datos
    '      				               de dominio.
    '</summary>
    <Obsolete("Llamar a la función New sin parámetros. Ahora siempre se cargan los dominios.")> _
    Public Sub New(ByVal dominios As Boolean)

        ' The Boolean argument is ignored.
        Me.New()

    End Sub

#Region "Creación de dataset"
    Public Shared Function CrearDS(ByVal info As String) As DSTDocumentos

        ' A leading "<" selects the deserialization path into a freshly constructed DSTDocumentos.
        If info(0) = "<"c Then
            Dim ds1 As New DSTDocumentos
            Utils.Deserializa(info, ds1)
            CrearDS = ds1
        Else
            ' CType raises InvalidCastException if Utils returns another dataset type.
            CrearDS = CType(Utils.CrearDS(info), DSTDocumentos)
        End If

    End Function

    Public Shared Function CrearDS(ByVal info() As Byte) As DSTDocumentos

        CrearDS = CType(Utils.CrearDS(info), DSTDocumentos)

    End Function
#End Region

#Region "Serialización/Deserialización"
    Public Function Serializa() As String
        Return Utils.Serializa(Me)
    End Function

    'Serialización binaria (byte array y string)
    Public Function SerializaBinByteArray() As Byte()
        Return Utils.SerializaBinByteArray(Me)
    End Function

    Public Function SerializaBinSTR() As String
        Return Utils.SerializaBinSTR(Me)
    End Function

    'Serialización XML
    Public Function SerializaXML() As String
        Return Utils.SerializaXML(Me)
    End Function

#End Region

End Class
End Namespace
