Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' Exercises each import origin reachable from the main screen's Importar button: exchange file,
''' XBRL, D2 deposit and previous questionnaire. Each test writes its input files into p.Carpeta,
''' logs in through InicioTests.Entrar, picks the origin with ElegirImportacion and passes paths
''' with Fichero. Rejected files are offered first and the valid one last, all on the same window.
''' After Ejecutar has run the application, the imported values are read back with
''' clsCuestionario.DameValorClave, and DescargaCuestionariosEmpresa is then called for the company.
''' </summary>
Public Class ImportacionesTests

    ' Importar ▸ fichero de Central de Balances: el de otro ejercicio se rechaza; el pregrabado pregunta si
    ' sobrescribe y qué ejercicio importa, y deja sus valores guardados en el cuestionario.
    <Fact>
    Public Sub FicheroRecibidoPregrabado()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' Same company and code as the login but exercise 2024, so this is the file that ends
            ' on the errors screen.
            Dim anterior = InicioTests.Intercambio(Path.Combine(p.Carpeta, "2024.CYRANIA"), True,
                                                   "2=" & InicioTests.Cif, "CODIGO=" & InicioTests.Codigo, "EJERCICIO=2024", "SUBTIPO=N")
            ' The valid file adds key 500 with value 300, which the questionnaire must afterwards
            ' hold as C500.
            Dim actual = InicioTests.Intercambio(Path.Combine(p.Carpeta, "2025.CYRANIA"), True,
                                                 "2=" & InicioTests.Cif, "CODIGO=" & InicioTests.Codigo, "EJERCICIO=2025", "SUBTIPO=N", "500=300")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnImportar"))
            ElegirImportacion(p, "chkDisquete")
            Fichero(p, "frmImportacionDisquete", anterior)
            ' Closing the errors screen returns to the same import window, which is why Fichero is
            ' called again for it.
            p.Paso("frmErrores", Sub(f) f.Close())
            Fichero(p, "frmImportacionDisquete", actual)
            p.Paso("frmTipoImportacionPregrabado", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Paso("frmTipoImportacion", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Mensaje("importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal("300", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C500"))
            ' The import also records its origin under ClaveCbaImportacionProcedenciaCB, expected
            ' here as "2".
            Assert.Equal("2", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, clsDatosGlobales.ClaveCbaImportacionProcedenciaCB))
            clsCuestionario.DescargaCuestionariosEmpresa(InicioTests.Cif)
        End Using
    End Sub

    ' Importar: marca el origen de los datos y acepta.
    Private Shared Sub ElegirImportacion(ByVal p As Programa, ByVal casilla As String)
        ' casilla names a TextoCheckBox on frmImportaciones, which is set through CheckState. Only
        ' that one origin is marked before accepting.
        p.Paso("frmImportaciones", Sub(f)
                                       Programa.Control(Of TextoCheckBox)(f, casilla).Checked = CheckState.Checked
                                       Programa.Pulsar(f, "btnAceptar")
                                   End Sub)
    End Sub

    ' Pone la ruta en la ventana de importación y pulsa Aceptar.
    Private Shared Sub Fichero(ByVal p As Programa, ByVal ventana As String, ByVal ruta As String)
        ' The ventana parameter lets one helper serve the import windows and the XBRL export
        ' window, since each of them names its path box txtFicheroDestino.
        p.Paso(ventana, Sub(f)
                            Programa.Control(Of Control)(f, "txtFicheroDestino").Text = ruta
                            Programa.Pulsar(f, "btnAceptar")
                        End Sub)
    End Sub

    ' Cuestionario ▸ XBRL ▸ Exportar escribe el documento XBRL, con el CIF de la empresa en sus contextos;
    ' Importar ▸ XBRL lo trae de vuelta tras rechazar el de un cuestionario reducido (la empresa tiene el
    ' normal) y el de otra empresa.
    <Fact>
    Public Sub ExportacionEImportacionXBRL()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim xbrl = Path.Combine(p.Carpeta, "20251.xbrl")
            Dim reducido = Path.Combine(p.Carpeta, "reducido.xbrl")
            Dim otraEmpresa = Path.Combine(p.Carpeta, "otra.xbrl")
            ' Values are written straight into the questionnaire before it is opened. Each entry
            ' is split on "=" into key and value, so C300 starts at 100.
            InicioTests.Entrar(p, Sub(f)
                                      For Each v In {"C100=70", "C200=30", "C300=100", "C400=100", "C500=300"}
                                          clsCuestionario.CambiaValorClave(clsDatosGlobales.IdCuest, v.Split("="c)(0), v.Split("="c)(1))
                                      Next
                                      Programa.Pulsar(f, "btnCuestionario")
                                  End Sub)
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Exportar XBRL").PerformClick())
            ' An empty path is refused with a message, and the export window comes back for the
            ' real path.
            Fichero(p, "frmExportacionXBRL", "")
            p.Mensaje("Debe especificar el fichero", DialogResult.OK)
            Fichero(p, "frmExportacionXBRL", xbrl)
            p.Mensaje("generado correctamente", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f)
                                       Dim texto = File.ReadAllText(xbrl)
                                       ' C300 holds 100 in thousands. The export writes it in
                                       ' euros as 100000 with decimals="-3", that is, 100 × 1000.
                                       Assert.Contains("decimals=""-3"">100000</cba:TotalActivo>", texto)
                                       Assert.Contains(">" & InicioTests.Cif & "</cba:Identificacion>", texto)
                                       ' Switching the schema path from /cba-n/ to /cba-r/ turns
                                       ' the copy into a reduced questionnaire, which a company on
                                       ' the normal one must refuse.
                                       File.WriteAllText(reducido, texto.Replace("/cba-n/", "/cba-r/"))
                                       ' Only the context identifiers change to another CIF, while
                                       ' cba:Identificacion keeps the company's. The expected
                                       ' message names the new CIF, so the identifier is what gets
                                       ' compared.
                                       File.WriteAllText(otraEmpresa, texto.Replace(">" & InicioTests.Cif & "</xbrli:identifier>", ">A58818501</xbrli:identifier>"))
                                       ' C300 is set to 1 so that the final value of 100 can only
                                       ' come from the imported document.
                                       clsCuestionario.CambiaValorClave(clsDatosGlobales.IdCuest, "C300", "1")
                                       Programa.Pulsar(f, "btnImportar")
                                   End Sub)
            ElegirImportacion(p, "chkXBRL")
            Fichero(p, "frmImportacionXBRL", reducido)
            p.Mensaje("cuestionario Reducido y el cuestionario de la empresa es Normal", DialogResult.OK)
            Fichero(p, "frmImportacionXBRL", otraEmpresa)
            p.Mensaje("El CIF A58818501 del documento XBRL no coincide", DialogResult.OK)
            Fichero(p, "frmImportacionXBRL", xbrl)
            p.Mensaje("formato XBRL se han importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            ' Here leaving shows the warning about the missing send file instead of the exit
            ' question, and no step is registered after the No.
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal("100", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C300"))
            clsCuestionario.DescargaCuestionariosEmpresa(InicioTests.Cif)
        End Using
    End Sub

    ' Importar ▸ D2: un .zip sin DEPOSITO.XBRL y un XBRL que no es del PGC 2007 se rechazan; el depósito de
    ' las cuentas anuales (importes en euros) se importa en miles.
    <Fact>
    Public Sub DepositoDigitalD2()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' Template for one context: {0} is filled with the year, both in the id (c2025 or
            ' c2024) and in the period running from January 1 to December 31.
            Dim contexto = "<xbrli:context id=""c{0}""><xbrli:entity><xbrli:identifier scheme=""http://ejemplo.test/cif"">" & InicioTests.Cif &
                "</xbrli:identifier></xbrli:entity><xbrli:period><xbrli:startDate>{0}-01-01</xbrli:startDate><xbrli:endDate>{0}-12-31</xbrli:endDate></xbrli:period></xbrli:context>"
            ' A minimal deposit with two contexts and a euro unit. Amounts appear only in c2025:
            ' ActivoNoCorriente 70000 and TotalActivo 100000, both with decimals="0".
            Dim deposito = "<xbrli:xbrl xmlns:xbrli=""http://www.xbrl.org/2003/instance"" xmlns:link=""http://www.xbrl.org/2003/linkbase"" " &
                "xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns:iso4217=""http://www.xbrl.org/2003/iso4217"" xmlns:p=""http://ejemplo.test/pgc2007/cbb/2025"">" &
                "<link:schemaRef xlink:type=""simple"" xlink:href=""http://ejemplo.test/pgc2007/cbb/2025/pgc.xsd""/>" &
                String.Format(contexto, 2025) & String.Format(contexto, 2024) & "<xbrli:unit id=""eur""><xbrli:measure>iso4217:EUR</xbrli:measure></xbrli:unit>" &
                "<p:ActivoNoCorriente contextRef=""c2025"" unitRef=""eur"" decimals=""0"">70000</p:ActivoNoCorriente>" &
                "<p:TotalActivo contextRef=""c2025"" unitRef=""eur"" decimals=""0"">100000</p:TotalActivo>" &
                "<p:CIF contextRef=""c2025"">" & InicioTests.Cif & "</p:CIF><p:CuentasEnEuros contextRef=""c2025"">true</p:CuentasEnEuros></xbrli:xbrl>"
            Dim zip = Path.Combine(p.Carpeta, "deposito.zip")
            ' The zip holds the deposit under the entry name DEPOSITO.XBRL, which is the name the
            ' import looks for.
            File.WriteAllBytes(zip, Galvelor.GARRATRA.Zip.MemoryZip.Comprime(New Dictionary(Of String, Byte()) From {{"DEPOSITO.XBRL", Text.Encoding.UTF8.GetBytes(deposito)}}, 6))
            Dim sinDeposito = Path.Combine(p.Carpeta, "otros.zip")
            ' The same document under another entry name, so the zip lacks DEPOSITO.XBRL and is
            ' refused.
            File.WriteAllBytes(sinDeposito, Galvelor.GARRATRA.Zip.MemoryZip.Comprime(New Dictionary(Of String, Byte()) From {{"OTROS.XBRL", Text.Encoding.UTF8.GetBytes(deposito)}}, 6))
            Dim cuestionario = Path.Combine(p.Carpeta, "cuestionario.xbrl")
            ' A plain .xbrl rather than a zip, whose schemaRef points to the normal questionnaire
            ' schema instead of the PGC 2007 one, so the PGC 2007 check refuses it.
            File.WriteAllText(cuestionario, deposito.Replace("pgc2007/cbb/2025/pgc.xsd", "cb/2025/cba-n/cba.xsd"))
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnImportar"))
            ElegirImportacion(p, "chkD2")
            Fichero(p, "frmImportacionD2", sinDeposito)
            p.Mensaje("no contiene el documento DEPOSITO.XBRL", DialogResult.OK)
            Fichero(p, "frmImportacionD2", cuestionario)
            p.Mensaje("Sólo se admiten documentos de cuentas anuales del PGC 2007", DialogResult.OK)
            Fichero(p, "frmImportacionD2", zip)
            p.Paso("frmTipoImportacionD2", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Mensaje("depósito digital (D2) se han importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            ' Euros become thousands: 70000 gives C100 = 70, and TotalActivo 100000 gives C300 =
            ' 100.
            Assert.Equal("70", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
            Assert.Equal("100", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C300"))
            clsCuestionario.DescargaCuestionariosEmpresa(InicioTests.Cif)
        End Using
    End Sub

    ' Importar ▸ cuestionario anterior: el fichero de otra empresa pregunta si se cancela; el de la
    ' empresa pasa sus datos con las fórmulas de importación (total activo = no corriente + corriente).
    <Fact>
    Public Sub CuestionarioAnterior()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' Previous-year XML: field 2 carries the CIF through {0}, and fields 100 and 200 carry
            ' 70 and 30. No field 300 is given.
            Dim datos = "<?xml version=""1.0"" encoding=""UTF-8""?><miroRen><evneniaFieldBodys><evneniaFieldBody evneniaCode=""2"">{0}</evneniaFieldBody>" &
                "<evneniaFieldBody evneniaCode=""100"">70</evneniaFieldBody><evneniaFieldBody evneniaCode=""200"">30</evneniaFieldBody></evneniaFieldBodys></miroRen>"
            Dim anterior = Path.Combine(p.Carpeta, "20241.ET.xml")
            File.WriteAllText(anterior, String.Format(datos, InicioTests.Cif))
            Dim otra = Path.Combine(p.Carpeta, "otra.ET.xml")
            File.WriteAllText(otra, String.Format(datos, "A58818501"))
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnImportar"))
            ElegirImportacion(p, "chkCuestionarioAnterior")
            ' The file with the other CIF is offered first. After its message, the same import
            ' window comes back for the company's own file.
            Fichero(p, "frmImportacionAnterior", otra)
            p.Mensaje("distinto del CIF " & InicioTests.Cif)
            Fichero(p, "frmImportacionAnterior", anterior)
            p.Mensaje("ejercicio anterior se han importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal("70", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
            ' C300 is not in the file, so the import formulas derive it from fields 100 and 200 as
            ' 70 + 30 = 100.
            Assert.Equal("100", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C300"))
            clsCuestionario.DescargaCuestionariosEmpresa(InicioTests.Cif)
        End Using
    End Sub

End Class
