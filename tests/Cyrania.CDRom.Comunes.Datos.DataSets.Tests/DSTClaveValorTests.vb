Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Xunit

Public Class DSTClaveValorTests

    Private Shared Function ClavesDePrueba() As DSTClaveValor
        Dim ds As New DSTClaveValor
        ds.CLAVE_VALOR.AddCLAVE_VALORRow("100", "1234,50")
        ' The second key has its VALOR set explicitly to null, to check that null survives the
        ' round trip.
        ds.CLAVE_VALOR.AddCLAVE_VALORRow("200", Nothing).SetVALORNull()
        Return ds
    End Function

    <Fact>
    Public Sub ContenidoComprimidoSeRecuperaComoLoLeeElFicheroDeIntercambio()
        Dim leido As New DSTClaveValor
        ' The compressed serializer and its deserializer are used as a pair.
        DSTClaveValor.DeserializaComp(ClavesDePrueba().SerializaComp(), leido)
        Assert.Equal("1234,50", leido.CLAVE_VALOR.FindByCLAVE("100").VALOR)
        Assert.True(leido.CLAVE_VALOR.FindByCLAVE("200").IsVALORNull)

        ' Un contenido sin comprimir no se descomprime; se lee entonces con CrearDS, en XML o en binario.
        Dim xml As String = ClavesDePrueba().SerializaXML()
        ' Plain XML fed to the compressed reader throws.
        Assert.ThrowsAny(Of Exception)(Sub() DSTClaveValor.DeserializaComp(xml, New DSTClaveValor))
        ' CrearDS reads both the XML form and the Serializa form.
        Assert.Equal(2, DSTClaveValor.CrearDS(xml).CLAVE_VALOR.Count)
        Assert.Equal("1234,50", DSTClaveValor.CrearDS(ClavesDePrueba().Serializa()).CLAVE_VALOR.FindByCLAVE("100").VALOR)
    End Sub

End Class
