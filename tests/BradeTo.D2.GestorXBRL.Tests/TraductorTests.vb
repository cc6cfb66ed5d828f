Imports System.Xml
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.GestorXBRL
Imports Xunit

''' <summary>
''' Each test pushes a synthetic instance through Traductor and checks the results against the D2
''' key document. Round trips run XBRL to keys, keys to XBRL with Exportador, GuardarXBRL, and the
''' exported document back to keys. A non-euro unit is rejected. Amounts are also read under two
''' different thread cultures.
''' </summary>
Public Class TraductorTests

    Private Const TAX As String = "http://ejemplo.test/pgc2007/cbb/2025"

    ''' <summary>
    ''' Builds an instance with a single context c1 for 2025, one unit whose ISO 4217 measure is the
    ''' given currency, and four facts. Only the currency varies between calls, so the same document
    ''' is accepted with EUR and rejected with USD.
    ''' </summary>
    Private Shared Function Instancia(ByVal moneda As String) As XmlDocument
        Dim doc As New XmlDocument
        doc.LoadXml("<xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" xmlns:link=""http://www.xbrl.org/2003/linkbase"" " &
            "xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:iso4217=""http://www.xbrl.org/2003/iso4217"" xmlns:d=""" & TAX & """>" &
            "<link:schemaRef xlink:type=""simple"" xlink:href=""" & TAX & "/cbb-n.xsd""/>" &
            "<xbrli:context id=""c1""><xbrli:entity><xbrli:identifier scheme=""http://www.ejemplo.test/cif"">B12345674</xbrli:identifier></xbrli:entity>" &
            "<xbrli:period><xbrli:startDate>2025-01-01</xbrli:startDate><xbrli:endDate>2025-12-31</xbrli:endDate></xbrli:period></xbrli:context>" &
            "<xbrli:unit id=""u""><xbrli:measure>iso4217:" & moneda & "</xbrli:measure></xbrli:unit>" &
            "<d:CIF contextRef=""c1"">B12345674</d:CIF><d:Denominacion contextRef=""c1"">Empresa SA</d:Denominacion>" &
            "<d:TotalActivo contextRef=""c1"" unitRef=""u"" decimals=""2"">1500.25</d:TotalActivo>" &
            "<d:CuentasEnEuros contextRef=""c1"">true</d:CuentasEnEuros></xbrli:xbrl>")
        Return doc
    End Function

    <Fact>
    Public Sub InstanciaXBRLPasaAClavesYLasClavesAXBRL()
        Dim xmlD2 As XmlDocument = Nothing, errorXBRL As String = Nothing, noImportadas As List(Of stClaveNoImportada) = Nothing
        ' ObtenerD2 reports success as its return value and hands back the key document, the error
        ' text and the unimported keys through ByRef arguments. Passing errorXBRL as the assertion
        ' message makes a failure show the translator's own reason.
        Assert.True(New Traductor().ObtenerD2(Instancia("EUR"), 2025, "", 2007, "CBB", xmlD2, errorXBRL, noImportadas), errorXBRL)
        Dim deposito = ClavesD2Persistencia.ConsultarXML(xmlD2, True)
        Assert.Equal({"B12345674", "Empresa SA", "Normal"}, {deposito.CIF, deposito.RazonSocial, deposito.TipoCuestionario})
        Assert.Equal("1", deposito.Claves("9001"))
        ' The value under key 10000 is kept as read, not compared with a literal, so the later
        ' round-trip check does not depend on how 1500.25 is written into the key.
        Dim activo As String = deposito.Claves("10000")

        Dim id As New InfoCuest With {.COD_TIPO_CUESTIONARIO = "CBB", .COD_SUBTIPO_CUESTIONARIO = "N", .COD_PLAN_CONTABLE = 2007, .COD_EJERCICIO_METADATOS = 2025}
        ' The export takes the previous period first and then the current one. The check below
        ' shows that context ACT ends on the second pair's end date, 2025-12-31.
        Dim xbrl As XmlDocument = New Exportador().ExportarClavesCuestionario(id, deposito.Claves,
            New Date(2024, 1, 1), New Date(2024, 12, 31), New Date(2025, 1, 1), New Date(2025, 12, 31))
        ' XPath prefixes must be registered on a namespace manager. "p" is bound to the same
        ' taxonomy URI that the input instance declared as "d", and the prefix name itself does
        ' not matter.
        Dim ns As New XmlNamespaceManager(xbrl.NameTable)
        ns.AddNamespace("p", TAX)
        ns.AddNamespace("xbrli", "http://www.xbrl.org/2003/instance")
        Assert.Equal("Empresa SA", xbrl.SelectSingleNode("//p:Denominacion", ns).InnerText)
        Assert.Equal("true", xbrl.SelectSingleNode("//p:CuentasEnEuros", ns).InnerText)
        Assert.Equal("2025-12-31", xbrl.SelectSingleNode("//xbrli:context[@id='ACT']//xbrli:endDate", ns).InnerText)

        ' El depósito que genera el programa lleva el CIF en sus contextos, donde lo lee la importación.
        Dim generado = New Traductor().GuardarXBRL(xmlD2, 2007, "CBB", 2025, New Date(2024, 1, 1), New Date(2024, 12, 31), New Date(2025, 1, 1), New Date(2025, 12, 31))
        Dim nsGenerado As New XmlNamespaceManager(generado.NameTable)
        nsGenerado.AddNamespace("xbrli", "http://www.xbrl.org/2003/instance")
        Assert.Equal("B12345674", generado.SelectSingleNode("//xbrli:context[@id='ACT']//xbrli:identifier", nsGenerado).InnerText)

        ' De vuelta, el activo es el mismo.
        Assert.True(New Traductor().ObtenerD2(xbrl, 2025, "", 2007, "CBB", xmlD2, errorXBRL, noImportadas), errorXBRL)
        Assert.Equal(activo, ClavesD2Persistencia.ConsultarXML(xmlD2, True).Claves("10000"))

        ' With a USD unit ObtenerD2 returns False, and the message is expected to mention euros.
        Assert.False(New Traductor().ObtenerD2(Instancia("USD"), 2025, "", 2007, "CBB", xmlD2, errorXBRL, noImportadas))
        Assert.Contains("euros", errorXBRL)
    End Sub

    <Fact>
    Public Sub ImporteSeLeeIgualConFormatoEspanolEInterfazEnIngles()
        Dim xmlD2 As XmlDocument = Nothing, errorXBRL As String = Nothing, noImportadas As List(Of stClaveNoImportada) = Nothing
        ' Culture is a per-thread setting. Both values are saved here and restored in Finally so
        ' that later tests on the same thread see the original culture.
        Dim hilo = Threading.Thread.CurrentThread
        Dim cultura = hilo.CurrentCulture, culturaInterfaz = hilo.CurrentUICulture
        Try
            ' Under the invariant culture the decimal separator is a dot, which gives the
            ' reference value of key 10000.
            hilo.CurrentCulture = Globalization.CultureInfo.InvariantCulture
            hilo.CurrentUICulture = Globalization.CultureInfo.InvariantCulture
            Assert.True(New Traductor().ObtenerD2(Instancia("EUR"), 2025, "", 2007, "CBB", xmlD2, errorXBRL, noImportadas), errorXBRL)
            Dim activo As String = ClavesD2Persistencia.ConsultarXML(xmlD2, True).Claves("10000")

            ' Números en formato español y la interfaz del sistema en inglés.
            hilo.CurrentCulture = New Globalization.CultureInfo("es-ES")
            hilo.CurrentUICulture = New Globalization.CultureInfo("en-US")
            Assert.True(New Traductor().ObtenerD2(Instancia("EUR"), 2025, "", 2007, "CBB", xmlD2, errorXBRL, noImportadas), errorXBRL)
            Assert.Equal(activo, ClavesD2Persistencia.ConsultarXML(xmlD2, True).Claves("10000"))
        Finally
            hilo.CurrentCulture = cultura
            hilo.CurrentUICulture = culturaInterfaz
        End Try
    End Sub

End Class
