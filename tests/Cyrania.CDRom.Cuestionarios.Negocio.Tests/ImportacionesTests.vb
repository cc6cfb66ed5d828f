Imports System.IO
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Cyrania.CDRom.Comunes.Productos
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Xunit

''' <summary>
''' Round-trip tests of three import paths: the XBRL export read back in, the exchange file checked
''' against the company's CIF, access code and year, and the previous year's questionnaire file.
''' Each test reads the questionnaire id from clsDatosGlobales only after its Entorno has been
''' created.
''' </summary>
Public Class ImportacionesTests

    <Fact>
    Public Sub ExportaElCuestionarioAXBRLYLoImportaDeNuevo()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            CuestionarioTests.Rellena()
            ' C601 gets a three-digit value so the export can be seen padding it to four digits:
            ' 620 is written as 0620.
            clsCuestionario.CambiaValorClave(id, "C601", "620")
            ' Registering an explanation for rule R2 is what makes the additional-data file carry
            ' CodigoRegla R2, ExplicacionRegla Redondeo and IncumpleValidaciones true.
            singletonGestorDepuracion.Instancia.EstablecerExplicacionesCuestionario(id, "R2", "", "Redondeo")
            Dim exportacion As New clsExportacionXBRL(id)
            Dim xbrl = Path.Combine(entorno.Carpeta, "20251.XBRL")
            exportacion.ExportarClavesCuestionario(xbrl)
            ' Los importes (miles de euros) van en euros; el CNAE con cuatro cifras.
            Dim texto = File.ReadAllText(xbrl)
            ' C300 holds 100 after Rellena, as the re-import below shows, so 100 thousand is
            ' written as 100000 euros with decimals -3.
            Assert.Contains("decimals=""-3"">100000</cba:TotalActivo>", texto)
            Assert.Contains(">0620</cba:CNAE2025>", texto)
            Assert.Contains(">2025-12-31</xbrli:endDate>", texto)
            ' The e-mail element must not appear in the main instance.
            Assert.DoesNotContain("cba:CorreoElectronico", texto)

            Dim adicionales = Path.Combine(entorno.Carpeta, "20251_DA.XBRL")
            exportacion.ExportarDatosAdicionalesCuestionario(adicionales)
            texto = File.ReadAllText(adicionales)
            ' The access code goes into the additional-data file as a processing instruction,
            ' separate from the main instance.
            Assert.Contains("<?CODIGO_SECRETO 4321 ?>", texto)
            Assert.Contains(">true</da:IncumpleValidaciones>", texto)
            Assert.Contains(">R2</da:CodigoRegla>", texto)
            Assert.Contains(">Redondeo</da:ExplicacionRegla>", texto)

            ' De vuelta al cuestionario desde el XBRL.
            clsCuestionario.CambiaValorClave(id, "C300", "1")
            ' C300 was just overwritten with 1, so reading 100 after the import proves the value
            ' came from the XBRL, with the 100000 euros turned back into thousands.
            Dim importacion As New clsImportacionXBRL(id, New MemoryStream(File.ReadAllBytes(xbrl)), False)
            Dim carpeta = DirectoriosCuestionarios.MetadatosXBRL
            ' The type and year are resolved through tiposCuestionario.xml in the metadata folder:
            ' the CBA export comes back as CBAN for 2025, matching the 2025-12-31 end date.
            Dim info = importacion.CargaInfoInstancia(Path.Combine(carpeta, "tiposCuestionario.xml"), carpeta)
            Assert.Equal("CBAN", info.CodiTipus)
            Assert.Equal(2025, info.ExerciciFinal)
            ' The data must be loaded and reported correct before ImportarClavesCuestionario
            ' copies the current year's keys.
            Assert.True(importacion.CargaDatosInstancia().Correcto)
            importacion.ImportarClavesCuestionario(clsImportacionXBRL.enumEjercicioImportacion.Actual)
            Assert.Equal("100", clsCuestionario.DameValorClave(id, "C300"))
            Assert.Equal("0620", clsCuestionario.DameValorClave(id, "C601"))
        End Using
    End Sub

    ''' <summary>
    ''' Builds an exchange file from key=value strings and returns its path so calls can be nested.
    ''' Each string is split on "=" into key and value (a value holding a second "=" is cut there),
    ''' the rows become one product, and the bytes are written with the environment's CIF and code.
    ''' </summary>
    Private Shared Function Intercambio(ByVal ruta As String, ParamArray valores() As String) As String
        Dim ds As New DSTClaveValor
        For Each v In valores
            ds.CLAVE_VALOR.AddCLAVE_VALORRow(v.Split("="c)(0), v.Split("="c)(1))
        Next
        Dim productos As New List(Of datosProducto) From {FicheroIntercambio.DsClaveValor2Producto(ds, False)}
        File.WriteAllBytes(ruta, FicheroIntercambio.GeneraContenidoMem(productos, Entorno.Cif, Entorno.Codigo))
        Return ruta
    End Function

    <Fact>
    Public Sub ImportaElFicheroDeIntercambioYRechazaElDeOtraEmpresaOCodigo()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            ' Keys 2, CODIGO and EJERCICIO carry the CIF, code and year that the checks compare,
            ' and 100 and 500 are questionnaire values.
            Dim fichero = Intercambio(Path.Combine(entorno.Carpeta, "ANUAL.CYRANIA"),
                                             "2=" & Entorno.Cif, "CODIGO=" & Entorno.Codigo, "EJERCICIO=2025", "SUBTIPO=N", "100=70", "500=300")
            Dim importacion As New clsImportacionDisquete(Entorno.Codigo, False)
            ' Loading this file returns False. The three checks that follow, all True here, are
            ' what accept it.
            Assert.False(importacion.CargaDatosFichero(id, fichero))
            Assert.True(importacion.CompruebaCIF(id) AndAlso importacion.CompruebaCodigo() AndAlso importacion.CompruebaEjercicio(id))
            Assert.Equal("N", importacion.DameSubtipoCuestionario())
            clsCuestionario.CambiaValorClave(id, "C200", "40")
            importacion.ImportarClavesCuestionario(id, clsImportacionDisquete.enumEjercicioImportacion.Actual, Nothing, False)
            Assert.Equal("70", clsCuestionario.DameValorClave(id, "C100"))
            ' Un duplicado trae el cuestionario entero: lo que no trae se vacía.
            Assert.Equal("", clsCuestionario.DameValorClave(id, "C200"))
            ' The import also writes a value into the key that records where the data came from,
            ' and this import leaves 2 there.
            Assert.Equal("2", clsCuestionario.DameValorClave(id, clsDatosGlobales.ClaveCbaImportacionProcedenciaCB))

            ' The same file, read with the expected code 9999, fails the code check.
            Dim otroCodigo As New clsImportacionDisquete("9999", False)
            otroCodigo.CargaDatosFichero(id, fichero)
            Assert.False(otroCodigo.CompruebaCodigo())
            Dim otraEmpresa As New clsImportacionDisquete(Entorno.Codigo, False)
            ' A file with another CIF and year 2024 fails both the CIF check and the year check
            ' against the 2025 questionnaire.
            otraEmpresa.CargaDatosFichero(id, Intercambio(Path.Combine(entorno.Carpeta, "OTRA.CYRANIA"),
                                                                  "2=A58818501", "CODIGO=" & Entorno.Codigo, "EJERCICIO=2024"))
            Assert.False(otraEmpresa.CompruebaCIF(id))
            Assert.False(otraEmpresa.CompruebaEjercicio(id))
        End Using
    End Sub

    <Fact>
    Public Sub LeeElCuestionarioDelAnoAnterior()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            CuestionarioTests.Rellena()
            clsCuestionario.EstablecerCifEmpresa(id, Entorno.Cif)
            ' Saving writes 20251.ET.xml into the data folder, and that file is copied as
            ' 20241.ET.xml to serve as the previous year's file.
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim anterior = Path.Combine(entorno.Carpeta, "20241.ET.xml")
            File.Copy(Path.Combine(clsComunesAlviLia.ObtenerRutaDatos(id), "20251.ET.xml"), anterior)
            ' cif is filled through a ByRef parameter of ObtenerDatosCuestionarioAnterior and must
            ' equal the CIF set on the questionnaire before saving.
            Dim cif As String = Nothing
            Call New clsImportacionAnoAnterior(New ImportadorAlviLia, clsDatosGlobales.ImportadorClaves, False).ObtenerDatosCuestionarioAnterior(id, anterior, cif)
            Assert.Equal(Entorno.Cif, cif)

            ' C300 is changed to 5 so that reading 100 afterwards shows the value came from the
            ' copied file.
            clsCuestionario.CambiaValorClave(id, "C300", "5")
            Call New clsImportacionAnoAnterior(New ImportadorAlviLia, clsDatosGlobales.ImportadorClaves, False).ImportarDatosCuestionarioAnterior(id, anterior)
            Assert.Equal("100", clsCuestionario.DameValorClave(id, "C300"))
        End Using
    End Sub

End Class
