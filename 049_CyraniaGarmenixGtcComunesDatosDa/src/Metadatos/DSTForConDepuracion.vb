Imports System.Runtime.Serialization

Namespace Metadatos
    ''' <summary>
    ''' Fórmulas contables de depuración de un tipo de cuestionario y ejercicio (ficheros ForCon_*).
    ''' Su esquema viaja serializado con los datos, así que el conjunto no declara tablas propias.
    ''' </summary>
    <Global.System.Serializable()> _
    Partial Public Class DSTForConDepuracion
        Inherits Global.System.Data.DataSet

        Public Sub New()
            MyBase.New()
            Me.DataSetName = "DSTForConDepuracion"
            Me.Namespace = "http://tempuri.org/DSTForConDepuracion.xsd"
            Me.Locale = New Global.System.Globalization.CultureInfo("es-ES")
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        ' Admite el XML con su esquema o el binario en Base64, como los demás conjuntos de metadatos.
        Public Shared Function CrearDS(ByVal info As String) As DSTForConDepuracion
            If info(0) = "<"c Then
                Dim ds As New DSTForConDepuracion
                ds.ReadXml(New System.IO.StringReader(info), XmlReadMode.ReadSchema)
                Return ds
            End If
            Return CType(Utils.CrearDS(info), DSTForConDepuracion)
        End Function

    End Class
End Namespace
