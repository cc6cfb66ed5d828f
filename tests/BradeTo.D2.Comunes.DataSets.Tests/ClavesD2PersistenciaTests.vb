Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Comunes.DataSets
Imports Xunit

''' <summary>
''' Round-trips a deposit through ClavesD2Persistencia: GenerarXML writes it and ConsultarXML reads
''' it back, each with flags that choose what is included.
''' </summary>
Public Class ClavesD2PersistenciaTests

    ''' <summary>
    ''' Builds the same small deposit for every test, so each test starts from fixed values. One key
    ''' is given as "C10000" and the other as "11000", which lets the round trip show how the C
    ''' prefix is handled.
    ''' </summary>
    Private Shared Function Deposito() As ClavesD2Persistencia.InfoClavesD2
        Dim info As New ClavesD2Persistencia.InfoClavesD2
        info.CIF = "B12345674"
        info.RazonSocial = "Empresa de prueba"
        info.Descripcion = "Depósito"
        info.TipoCuestionario = "N"
        info.IdiomaCuestionario = "Castellano"
        info.MemoriaNormalizada = True
        info.EjercicioDepos = 2025
        info.Claves = New Dictionary(Of String, String)
        info.Claves.Add("C10000", "1500,25")
        info.Claves.Add("11000", "sí")
        Return info
    End Function

    <Fact>
    Public Sub ClavesEscritasAFicheroSeLeenIguales()
        ' A GUID file name in the temp folder keeps concurrent runs apart. The file is deleted as
        ' soon as it is loaded, because the XmlDocument already holds the whole content in memory.
        Dim ruta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ClavesD2Persistencia.GenerarXML(Deposito(), True, False).Save(ruta)
        Dim doc As New XmlDocument
        doc.Load(ruta)
        File.Delete(ruta)

        Dim leido = ClavesD2Persistencia.ConsultarXML(doc, True)

        Assert.Equal("B12345674", leido.CIF)
        Assert.Equal("Depósito", leido.Descripcion)
        Assert.True(leido.MemoriaNormalizada)
        Assert.Equal(2025, leido.EjercicioDepos)
        ' The key was written as "C10000" and is expected back as "10000". The decimal comma stays
        ' as text, with no number parsing.
        Assert.Equal("1500,25", leido.Claves("10000"))
        Assert.Equal("sí", leido.Claves("11000"))
        ' A count of exactly 2 shows that reading adds no keys of its own.
        Assert.Equal(2, leido.Claves.Count)
    End Sub

    <Fact>
    Public Sub FormatoBOESinDescripcionYSinClavesSiNoSePiden()
        ' With these flags the test expects no Descripcion under Esquema/Cabecera. It also expects
        ' the root element to be the document's first child, so nothing such as an XML declaration
        ' comes before it.
        Dim doc = ClavesD2Persistencia.GenerarXML(Deposito(), False, True)
        Assert.Null(doc.SelectSingleNode("Esquema/Cabecera/Descripcion"))
        Assert.Equal(XmlNodeType.Element, doc.FirstChild.NodeType)

        ' Reading with False leaves Claves empty but still fills the header fields.
        Dim leido = ClavesD2Persistencia.ConsultarXML(doc, False)
        Assert.Empty(leido.Claves)
        Assert.Equal("Empresa de prueba", leido.RazonSocial)
    End Sub

    <Fact>
    Public Sub ClaveRepetidaHaceFallarLaLectura()
        Dim doc As New XmlDocument
        ' Code 100 appears twice on purpose.
        doc.LoadXml("<Esquema><Cabecera><CIF>A</CIF></Cabecera><Claves>" &
                    "<Clave><Codigo>100</Codigo><Valor>1</Valor></Clave>" &
                    "<Clave><Codigo>100</Codigo><Valor>2</Valor></Clave></Claves></Esquema>")
        ' Reading keys with True rejects a repeated code with a plain Exception whose message
        ' names the code. With False the keys are not read, so the same document loads, and the
        ' absent language falls back to "Castellano".
        Dim ex = Assert.Throws(Of Exception)(Function() ClavesD2Persistencia.ConsultarXML(doc, True))
        Assert.Contains("100", ex.Message)
        Assert.Equal("Castellano", ClavesD2Persistencia.ConsultarXML(doc, False).IdiomaCuestionario)
    End Sub

End Class
