Imports System.IO
Imports System.Text
Imports Cyrania.CDRom.Comunes.Datos.DataSets.InformesCuestionarios
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports iTextSharp.text.pdf
Imports Xunit

''' <summary>
''' Tests of the PDF reports, the quarterly CSV data sheet and the backup cycle. Most of them build
''' their data through the same business classes the application uses.
''' </summary>
Public Class InformesYCopiasTests

    ''' <summary>
    ''' Concatenates each page's raw content stream, decoded with the system default encoding. This
    ''' is not text extraction, so the asserts look for literal strings, and codes such as R2 are
    ''' matched inside the parentheses that delimit PDF string literals.
    ''' </summary>
    Private Shared Function TextoPdf(ByVal ruta As String) As String
        Dim lector As New PdfReader(File.ReadAllBytes(ruta))
        Return String.Concat(Enumerable.Range(1, lector.NumberOfPages).Select(Function(p) Encoding.Default.GetString(lector.GetPageContent(p))))
    End Function

    <Fact>
    Public Sub InformesPdfDeRelacionesSugerenciasYAyuda()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            CuestionarioTests.Rellena()
            ' Running the rules first fills the unmet relations that the report lists. With the
            ' Rellena data R2 fails and R1 passes.
            singletonGestorDepuracion.Instancia.PasarReglasCuestionario(id, True, Nothing, False, False)
            Dim destino = Path.Combine(entorno.Carpeta, "informes")
            ' The report is written into the given folder under the fixed name
            ' informeRelaciones.PDF, and that path is returned.
            Dim relaciones = clsInformes.GeneraInforme(clsInformes.eTipoInforme.RelacionesIncumplidas, clsInformes.eFormatoInforme.PDF, id, destino, Nothing)
            Assert.Equal(Path.Combine(destino, "informeRelaciones.PDF"), relaciones)
            Dim texto = TextoPdf(relaciones)
            Assert.Contains("(R2)", texto)
            Assert.DoesNotContain("(R1)", texto)
            Assert.Contains("Ejemplo, S.A.", texto)

            ' The dictionary passes named values to the report. TEXTO_SUGERENCIAS carries the
            ' suggestion text and AYUDA_DEPURACION the help text, and each must appear in its PDF.
            Dim sugerencias = clsInformes.GeneraInforme(clsInformes.eTipoInforme.Sugerencias, clsInformes.eFormatoInforme.PDF, id, destino,
                                                        New Dictionary(Of String, String) From {{"TEXTO_SUGERENCIAS", "Mas espacio para notas"}})
            Assert.Contains("Mas espacio para notas", TextoPdf(sugerencias))
            Dim ayuda = clsInformes.GeneraInforme(clsInformes.eTipoInforme.AyudaDepuracion, clsInformes.eFormatoInforme.PDF, id, destino,
                                                  New Dictionary(Of String, String) From {{"AYUDA_DEPURACION", "Revise el total activo"}})
            Assert.Contains("Revise el total activo", TextoPdf(ayuda))
            ' Once generated, the help report is not reported as locked.
            Assert.False(clsInformes.FicheroInformeBloqueado(clsInformes.eTipoInforme.AyudaDepuracion, clsInformes.eFormatoInforme.PDF, destino))
        End Using
    End Sub

    <Fact>
    Public Sub InformeDeRelacionesConSoloReglasBasicasLlevaSusClaves()
        Dim ds As New DSTReglasIncumplidas2
        ds.INF_PARAMETROS.AddINF_PARAMETROSRow("Anual", "Normal", "2024/2025", "", "Empresa: ", "Ejemplo, S.A.", Entorno.Cif)
        ' Two rows share basic rule B1: key 300 carries the value 98765 and DUMMY has no value.
        ' The report must still render B1 and the value.
        For Each clave In {"300", "DUMMY"}
            ds.REGLAS_INCUMPLIDAS.AddREGLAS_INCUMPLIDASRow(1, "CD-ROM", "B1", clave, "CD-ROM", "Total activo", "C300 = C400", Nothing, If(clave = "300", "98765", Nothing))
        Next
        ' A unique temporary name keeps runs apart, and the file is deleted before the asserts so
        ' a failing assert leaves nothing behind.
        Dim ruta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        clsInformesPDF.ObtenerReportRelacionesIncumplidas(ds, ruta)
        Dim texto = TextoPdf(ruta)
        File.Delete(ruta)
        Assert.Contains("(B1)", texto)
        Assert.Contains("98765", texto)
    End Sub

    <Fact>
    Public Sub HojaDeDatosDelTrimestralEnCsv()
        Using entorno As New Entorno(enumTipoCuestionario.CBT)
            Dim id = clsDatosGlobales.IdCuest
            clsCuestionario.CambiaValorClave(id, "C1", "Ejemplo, S.A.")
            clsCuestionario.CambiaValorClave(id, "C100", "1500")
            clsCuestionario.CambiaValorClave(id, "C701", "7")
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim hoja = Path.Combine(entorno.Carpeta, "hoja", "Cbt2026.csv")
            ' Keys listed in ListaClavesCbtNoHojaDatos are left out; C1 is expected not to appear.
            clsHojaDatos.GeneraHojaDatos(id, clsDatosGlobales.ListaClavesCbtNoHojaDatos, hoja)
            ' The first three bytes must be the UTF-8 byte order mark EF BB BF.
            Assert.Equal({&HEF, &HBB, &HBF}, File.ReadAllBytes(hoja).Take(3).Select(Function(b) CInt(b)))
            Dim lineas = File.ReadAllLines(hoja, Encoding.UTF8)
            ' Row 0 holds the CIF and code, and row 2 is the header with one column per quarter.
            ' C100 and C701 have values in quarter 1 only, so three empty columns follow, giving
            ' the trailing ;;;.
            Assert.Equal("CIF;B12345674;CÓDIGO;4321", lineas(0))
            Assert.Equal("CLAVE;CONCEPTO;TRIMESTRE 1;TRIMESTRE 2;TRIMESTRE 3;TRIMESTRE 4", lineas(2))
            Assert.Contains("C100;Cifra de negocios del trimestre;1500;;;", lineas)
            Assert.Contains("C701;Operaciones interrumpidas;7;;;", lineas)
            Assert.DoesNotContain(lineas, Function(l) l.StartsWith("C1;"))
        End Using
    End Sub

    <Fact>
    Public Sub CopiaDeSeguridadSeGeneraSeCompruebaYSeRecupera()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            CuestionarioTests.Rellena()
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim adjunto = Path.Combine(entorno.Carpeta, "balance.pdf")
            ' Three known bytes let the restored attachment be compared byte for byte.
            File.WriteAllBytes(adjunto, {1, 2, 3})
            Dim docs As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            docs.CargarDocumentosCuestionario(id)
            ' The list is loaded, extended with the attachment under category OTROS, saved and
            ' then released, in that order, before the backup is made.
            docs.AnadirFicheroAdjunto(id, adjunto, "OTROS")
            docs.GuardaDocumentosCuestionario(id)
            docs.DescargaDocumentosCuestionario(id)

            Dim copia = Path.Combine(entorno.Carpeta, clsCopiaSeguridadWebGenera.NombreCopiaSeguridadDefecto(id))
            Dim mensaje As String = Nothing
            ' Failures are reported through the ByRef mensaje, which the assert shows as its
            ' message.
            Assert.True(New clsCopiaSeguridadWebGenera(Nothing).GeneraCopiaSeguridad(id, copia, mensaje), mensaje)

            ' C500 is changed to 1 and saved after the backup, so reading 250 after recovery
            ' proves the saved value was replaced.
            clsCuestionario.CambiaValorClave(id, "C500", "1")
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim recupera As New clsCopiaSeguridadWebRecupera
            ' otro is reset from id before each change, so each refused id differs from id in one
            ' field only.
            Dim otro = id
            otro.COD_SUBTIPO_CUESTIONARIO = "R"
            ' A copy checked against another subtype is refused with a message mentioning subtipo,
            ' and another CIF is refused as well. Recovery is called only after the check with the
            ' matching id succeeds.
            Assert.False(recupera.InicializarComprobarCopiaSeguridad(otro, copia, mensaje))
            Assert.Contains("subtipo", mensaje)
            otro = id
            otro.COD_ID_EMPRESA = "A58818501"
            Assert.False(recupera.InicializarComprobarCopiaSeguridad(otro, copia, mensaje))
            Assert.True(recupera.InicializarComprobarCopiaSeguridad(id, copia, mensaje), mensaje)
            Assert.True(recupera.RecuperaCopiaSeguridad(id, mensaje), mensaje)
            Assert.Equal("250", clsCuestionario.DameValorClave(id, "C500"))
            ' A new documents object reads the restored list, and the attachment's local path must
            ' hold the original three bytes.
            Dim otros As New clsDocumentosCuestionario(New ImportadorDocumentosAlviLia, New ExportadorDocumentosAlviLia)
            Dim fila = otros.DameDocumentos(id).CDROM_DOCUMENTOS.FindByNOMBRE_EXTERNO("balance.pdf")
            Assert.Equal({CByte(1), CByte(2), CByte(3)}, File.ReadAllBytes(fila.PATH_LOCAL))
        End Using
    End Sub

End Class
