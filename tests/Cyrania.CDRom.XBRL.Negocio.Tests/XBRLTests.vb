Imports System.IO
Imports System.Xml
Imports Cyrania.CDRom.XBRL.Negocio
Imports Xunit

''' <summary>
''' Metadatos XBRL mínimos en una carpeta temporal: un tipo de cuestionario (CBAN), su tabla de
''' conversión y su lista SINO, y la plantilla de exportación.
''' </summary>
Public Class XBRLTests
    Implements IDisposable

    ''' <summary>
    ''' {0} is the prefix bound to the taxonomy namespace. Import tests use q while the conversion
    ''' says p, which shows that matching goes by namespace URI. Each test closes the root element.
    ''' </summary>
    Private Const CABECERA As String = "<xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" xmlns:link=""http://www.xbrl.org/2003/linkbase"" xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:iso4217=""http://www.xbrl.org/2003/iso4217"" xmlns:{0}=""http://ejemplo.test/cba/2025"">" &
        "<link:schemaRef xlink:type=""simple"" xlink:href=""http://ejemplo.test/cba/2025/cban.xsd""/>"

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder, created here
    ''' and removed in Dispose.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
        ' The type CBAN is found by its taxonomy namespace. It names the conversion and list files
        ' and binds the prefix p to the namespace.
        File.WriteAllText(Path.Combine(_dir, "tiposCuestionario.xml"),
            "<TiposCuestionario><TipoCuestionario><Taxonomia>http://ejemplo.test/cba/2025</Taxonomia><CodigoTipo>CBAN</CodigoTipo>" &
            "<FicheroConversion>conversionCBAN.xml</FicheroConversion><FicheroConversionListas>listas.xml</FicheroConversionListas>" &
            "<Namespaces><Namespace><Id>p</Id><Localizacion>http://ejemplo.test/cba/2025</Localizacion></Namespace></Namespaces>" &
            "</TipoCuestionario></TiposCuestionario>")
        ' One concept, ImporteNeto, goes to key 1001 for the ACTUAL period and 2001 for ANTERIOR.
        ' EsPyme goes to 4001 through the SINO list.
        File.WriteAllText(Path.Combine(_dir, "conversionCBAN.xml"),
            "<Conversion><Clave><CodigoXBRL>p:ImporteNeto</CodigoXBRL><CodigoCampo>1001</CodigoCampo><Rol>ACTUAL</Rol></Clave>" &
            "<Clave><CodigoXBRL>p:ImporteNeto</CodigoXBRL><CodigoCampo>2001</CodigoCampo><Rol>ANTERIOR</Rol></Clave>" &
            "<Clave><CodigoXBRL>p:EsPyme</CodigoXBRL><CodigoCampo>4001</CodigoCampo><Rol>ACTUAL</Rol><ListaConversion>SINO</ListaConversion></Clave></Conversion>")
        ' SINO turns list code 1 into "true" and 2 into "false", and back again on import.
        File.WriteAllText(Path.Combine(_dir, "listas.xml"),
            "<ConversionListas><Lista><Nombre>SINO</Nombre><Valor><CodigoLista>1</CodigoLista><CodigoXBRL>true</CodigoXBRL></Valor>" &
            "<Valor><CodigoLista>2</CodigoLista><CodigoXBRL>false</CodigoXBRL></Valor></Lista></ConversionListas>")
    End Sub

    Private Shared Function Contexto(ByVal id As String, ByVal inicio As String, ByVal fin As String) As String
        ' Every context uses the same entity identifier and a duration period from inicio to fin.
        Return "<xbrli:context id=""" & id & """><xbrli:entity><xbrli:identifier scheme=""http://ejemplo.test/cif"">B12345674</xbrli:identifier></xbrli:entity>" &
            "<xbrli:period><xbrli:startDate>" & inicio & "</xbrli:startDate><xbrli:endDate>" & fin & "</xbrli:endDate></xbrli:period></xbrli:context>"
    End Function

    <Fact>
    Public Sub InstanciaXBRLSeImportaComoClavesDelCuestionario()
        ' La instancia usa otro prefijo (q) para el espacio de nombres que la conversión llama p.
        Dim instancia As String = String.Format(CABECERA, "q") &
            Contexto("c1", "2025-01-01", "2025-12-31") & Contexto("c0", "2024-01-01", "2024-12-31") &
            "<xbrli:unit id=""eur""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
            "<q:ImporteNeto contextRef=""c1"" unitRef=""eur"" decimals=""0"">1500000</q:ImporteNeto>" &
            "<q:ImporteNeto contextRef=""c0"" unitRef=""eur"" decimals=""0"">1200000</q:ImporteNeto>" &
            "<q:EsPyme contextRef=""c1"">true</q:EsPyme></xbrli:xbrl>"

        ' Como clsImportacionXBRL: la instancia llega en memoria.
        Dim importador As New Importacio(New MemoryStream(Text.Encoding.UTF8.GetBytes(instancia)))
        ' The instance is matched to CBAN. The first and last years come from the context periods
        ' (2024 and 2025), the company from the entity identifier, and a euro unit is detected.
        Dim info As DadesTipusQuestionari = importador.ObtenirInfoDocument(Path.Combine(_dir, "tiposCuestionario.xml"), _dir)
        Assert.Equal("CBAN", info.CodiTipus)
        Assert.Equal(2024, info.ExerciciInicial)
        Assert.Equal(2025, info.ExerciciFinal)
        Assert.Equal("B12345674", info.IdEmpresa)
        Assert.True(info.HiHaUnitatsEuros)

        Dim claves As New Dictionary(Of String, String)
        Dim nodo As New DadesImportacioNode
        ' ImportarNode refills the same nodo and returns False when no facts remain.
        ' Dictionary.Add throws on a repeated key, so no key may come out twice.
        While importador.ImportarNode(nodo)
            claves.Add(nodo.CodiCamp, nodo.Valor)
        End While
        Assert.Equal(3, claves.Count)
        ' Context c1 (2025) is the ACTUAL period and gives key 1001. Context c0 (2024) is ANTERIOR
        ' and gives 2001.
        Assert.Equal("1500000", claves("1001"))
        Assert.Equal("1200000", claves("2001"))
        ' "true" is mapped back through SINO to list code 1.
        Assert.Equal("1", claves("4001"))
    End Sub

    <Fact>
    Public Sub ClavesDelCuestionarioSeExportanAXBRL()
        Dim plantilla As String = Path.Combine(_dir, "plantillaCBAN.xml")
        ' The template leaves the facts empty, marks the dates with @FECHA...@ placeholders, and
        ' includes p:Otro, which has no conversion.
        File.WriteAllText(plantilla, String.Format(CABECERA, "p") &
            Contexto("ACT", "@FECHA_INICIO_ACTUAL@", "@FECHA_CIERRE_ACTUAL@") & Contexto("ANT", "@FECHA_INICIO_ANTERIOR@", "@FECHA_CIERRE_ANTERIOR@") &
            "<xbrli:unit id=""EUR""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
            "<p:ImporteNeto contextRef=""ACT"" unitRef=""EUR"" decimals=""0""></p:ImporteNeto>" &
            "<p:ImporteNeto contextRef=""ANT"" unitRef=""EUR"" decimals=""0""></p:ImporteNeto>" &
            "<p:EsPyme contextRef=""ACT""></p:EsPyme><p:Otro contextRef=""ACT""></p:Otro></xbrli:xbrl>")
        Dim salida As String = Path.Combine(_dir, "salida.xbrl")

        ' Como clsExportacionXBRL.ExportarClavesCuestionario.
        Dim exportador As New Exportacio()
        ' After the four file paths come the previous period's start and end, then the current
        ' one's. The last date fills @FECHA_CIERRE_ACTUAL@, as the final assertion checks.
        exportador.InicialitzarGeneracioDocument(plantilla, Path.Combine(_dir, "conversionCBAN.xml"), salida, Path.Combine(_dir, "listas.xml"),
                                                 "2024-01-01", "2024-12-31", "2025-01-01", "2025-12-31")
        ' The value "1500" is expected to come out as 1500000 with decimals -3, that is, written
        ' in full after being given in thousands.
        exportador.EstablirValorCamp("1001", "1500", -1)
        exportador.EstablirValorCamp("2001", "1200", -1)
        exportador.EstablirValorCamp("4001", "1", -1)
        ' Key 9999 has no conversion entry. Setting it must not stop the output from being
        ' written.
        exportador.EstablirValorCamp("9999", "7", -1)
        ' The output file is read only after this call.
        exportador.FinalitzarGeneracioDocument()

        Dim doc As New XmlDocument
        doc.Load(salida)
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("xbrli", "http://www.xbrl.org/2003/instance")
        ns.AddNamespace("p", "http://ejemplo.test/cba/2025")
        Dim actual As XmlNode = doc.SelectSingleNode("//p:ImporteNeto[@contextRef='ACT']", ns)
        Assert.Equal("1500000", actual.InnerText)
        Assert.Equal("-3", actual.Attributes("decimals").Value)
        Assert.Equal("1200000", doc.SelectSingleNode("//p:ImporteNeto[@contextRef='ANT']", ns).InnerText)
        Assert.Equal("true", doc.SelectSingleNode("//p:EsPyme", ns).InnerText)
        ' p:Otro never got a value, so it is left out of the output.
        Assert.Null(doc.SelectSingleNode("//p:Otro", ns))
        Assert.Equal("2025-12-31", doc.SelectSingleNode("//xbrli:context[@id='ACT']//xbrli:endDate", ns).InnerText)
    End Sub

    <Fact>
    Public Sub NotasAlPieSeImportanConSuHecho()
        ' Replaces the shared conversion file for this test only. It adds key 5001 for p:Importe,
        ' which sits inside the tuple p:Fila.
        File.WriteAllText(Path.Combine(_dir, "conversionCBAN.xml"),
            "<Conversion><Clave><CodigoXBRL>p:ImporteNeto</CodigoXBRL><CodigoCampo>1001</CodigoCampo><Rol>ACTUAL</Rol></Clave>" &
            "<Clave><CodigoXBRL>p:Importe</CodigoXBRL><CodigoCampo>5001</CodigoCampo><Rol>ACTUAL</Rol><Tupla>p:Fila</Tupla></Clave>" &
            "<Clave><CodigoXBRL>p:EsPyme</CodigoXBRL><CodigoCampo>4001</CodigoCampo><Rol>ACTUAL</Rol><ListaConversion>SINO</ListaConversion></Clave></Conversion>")
        ' La nota de la fila cuelga del hecho dentro de la tupla; el hecho f3 tiene localizador pero ninguna nota.
        Dim instancia As String = String.Format(CABECERA, "p") &
            Contexto("c1", "2025-01-01", "2025-12-31") & Contexto("c0", "2024-01-01", "2024-12-31") &
            "<xbrli:unit id=""eur""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
            "<p:ImporteNeto contextRef=""c1"" unitRef=""eur"" decimals=""0"" id=""f1"">1500000</p:ImporteNeto>" &
            "<p:Fila><p:Importe contextRef=""c1"" unitRef=""eur"" decimals=""0"" id=""f2"">700</p:Importe></p:Fila>" &
            "<p:EsPyme contextRef=""c1"" id=""f3"">true</p:EsPyme>" &
            "<link:footnoteLink xlink:type=""extended"" xlink:role=""http://www.xbrl.org/2003/role/link"">" &
            "<link:loc xlink:type=""locator"" xlink:href=""#f1"" xlink:label=""L1""/>" &
            "<link:footnoteArc xlink:type=""arc"" xlink:arcrole=""http://www.xbrl.org/2003/arcrole/fact-footnote"" xlink:from=""L1"" xlink:to=""N1"" order=""1.0""/>" &
            "<link:footnote xlink:type=""resource"" xlink:label=""N1"" xlink:role=""http://www.xbrl.org/2003/role/footnote"">Nota del importe</link:footnote>" &
            "<link:loc xlink:type=""locator"" xlink:href=""#f2"" xlink:label=""L2""/>" &
            "<link:footnoteArc xlink:type=""arc"" xlink:arcrole=""http://www.xbrl.org/2003/arcrole/fact-footnote"" xlink:from=""L2"" xlink:to=""N2"" order=""1.0""/>" &
            "<link:footnote xlink:type=""resource"" xlink:label=""N2"" xlink:role=""http://www.xbrl.org/2003/role/footnote"">Nota de la fila</link:footnote>" &
            "<link:loc xlink:type=""locator"" xlink:href=""#f3"" xlink:label=""L3""/>" &
            "</link:footnoteLink></xbrli:xbrl>"

        ' A note reaches its fact from the loc's "#id" through an arc from the loc label to the
        ' footnote label. f3's loc has no arc.
        Dim importador As New Importacio(New MemoryStream(Text.Encoding.UTF8.GetBytes(instancia)))
        importador.ObtenirInfoDocument(Path.Combine(_dir, "tiposCuestionario.xml"), _dir)
        Dim notas As New Dictionary(Of String, String)
        Dim nodo As New DadesImportacioNode
        While importador.ImportarNode(nodo)
            ' NotaPie is read for every key, whether or not its fact has a note.
            notas.Add(nodo.CodiCamp, nodo.NotaPie)
        End While
        Assert.Equal("Nota del importe", notas("1001"))
        ' The fact inside the tuple still gets the note attached to its own id.
        Assert.Equal("Nota de la fila", notas("5001"))
        ' A fact with a locator but no arc gets an empty note, not Nothing.
        Assert.Equal("", notas("4001"))
    End Sub

    <Fact>
    Public Sub FilasDeTuplaSeExportanSinLaFilaDePlantilla()
        File.WriteAllText(Path.Combine(_dir, "conversionCBAN.xml"),
            "<Conversion><Clave><CodigoXBRL>p:Importe</CodigoXBRL><CodigoCampo>5001</CodigoCampo><Rol>ACTUAL</Rol><Tupla>p:Fila</Tupla></Clave></Conversion>")
        Dim plantilla As String = Path.Combine(_dir, "plantillaCBAN.xml")
        ' The single p:Fila in the template, with comments inside, serves as the model row.
        File.WriteAllText(plantilla, String.Format(CABECERA, "p") &
            Contexto("ACT", "@FECHA_INICIO_ACTUAL@", "@FECHA_CIERRE_ACTUAL@") &
            "<xbrli:unit id=""EUR""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
            "<!-- Filas de la tabla --><p:Fila><!-- Una fila --><p:Importe contextRef=""ACT"" unitRef=""EUR"" decimals=""0""></p:Importe></p:Fila></xbrli:xbrl>")
        Dim salida As String = Path.Combine(_dir, "salida.xbrl")

        Dim exportador As New Exportacio()
        exportador.InicialitzarGeneracioDocument(plantilla, Path.Combine(_dir, "conversionCBAN.xml"), salida, Path.Combine(_dir, "listas.xml"),
                                                 "2024-01-01", "2024-12-31", "2025-01-01", "2025-12-31")
        ' Como ExportarDatosAdicionalesCuestionario: una fila por llamada; 9999 no tiene conversión.
        exportador.EstablirValorsTupla({"5001", "9999"}, {"700", "x"})
        exportador.EstablirValorsTupla({"5001", "9999"}, {"800", "y"})
        exportador.FinalitzarGeneracioDocument()

        Dim doc As New XmlDocument
        doc.Load(salida)
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("p", "http://ejemplo.test/cba/2025")
        Dim filas As New List(Of String)
        For Each n As XmlNode In doc.SelectNodes("//p:Fila/p:Importe", ns)
            filas.Add(n.InnerText)
        Next
        ' The rows come out as 800000 then 700000, the later call first, with each value written
        ' times 1000.
        Assert.Equal({"800000", "700000"}, filas)
        ' Only the two written rows remain. The template row is not part of the output.
        Assert.Equal(2, doc.SelectNodes("//p:Fila", ns).Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the folder and every file the test wrote, including the conversion files it
        ' replaced.
        Directory.Delete(_dir, True)
    End Sub

End Class
