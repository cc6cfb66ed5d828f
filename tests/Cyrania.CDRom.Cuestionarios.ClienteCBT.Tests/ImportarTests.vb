Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Cyrania.CDRom.Comunes.Productos
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

Public Class ImportarTests

    ' Importar → fichero de intercambio (disquete) con los trimestres 1 y 2, cifrado con CIF y código: se elige
    ' sólo el 1º, cuyos datos quedan guardados, y el trimestre de envío pasa al 2º.
    <Fact>
    Public Sub FicheroDeIntercambioPorTrimestres()
        ' Fixing the culture to es-ES keeps dates and numbers in the day/month/year form and
        ' decimal comma that the forms and assertions expect.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim fichero = Path.Combine(p.Carpeta, "TRIMESTRAL.CYRANIA")
            ' Entrar walks through the first-run screens; the lambda runs on the main form
            ' afterwards, so the exchange file exists before Importar is pressed.
            InicioTests.Entrar(p, Sub(f)
                                      Dim productos As New List(Of datosProducto)
                                      ' One product is built per quarter, so the file holds
                                      ' quarters 1 and 2 and nothing for the third or fourth.
                                      For trimestre = 1 To 2
                                          ' Each product starts from a fresh key/value dataset;
                                          ' reusing one would carry the first quarter's rows into
                                          ' the second.
                                          Dim ds As New DSTClaveValor
                                          ' Claves del producto; las numéricas (C2, el CIF; C100) van sin la C.
                                          Dim cv = {clsDatosGlobales.ClaveTrimestre, CStr(trimestre), "2", clsDatosGlobales.CifEmpresa, clsDatosGlobales.ClaveCodigoSecreto, clsDatosGlobales.CodigoAcceso,
                                                    clsDatosGlobales.ClaveEjercicio, CStr(clsDatosGlobales.IdCuest.COD_EJERCICIO), "100", CStr(11 * trimestre)}
                                          ' cv is a flat list of key, value pairs, so the loop
                                          ' steps by 2. C100 gets 11 × quarter, giving "11" for
                                          ' quarter 1 and "22" for quarter 2.
                                          For i = 0 To cv.Length - 1 Step 2
                                              ds.CLAVE_VALOR.AddCLAVE_VALORRow(cv(i), cv(i + 1))
                                          Next
                                          productos.Add(FicheroIntercambio.DsClaveValor2Producto(ds, False))
                                      Next
                                      ' The file is generated with the same CIF and access code
                                      ' the login uses, so the import can read it back.
                                      File.WriteAllBytes(fichero, FicheroIntercambio.GeneraContenidoMem(productos, clsDatosGlobales.CifEmpresa, clsDatosGlobales.CodigoAcceso))
                                      Programa.Pulsar(f, "btnImportar")
                                  End Sub)
            p.Paso("frmImportaciones", Sub(f)
                                           ' Choosing the diskette option leads to the form that
                                           ' asks for the exchange file path.
                                           Programa.Control(Of TextoCheckBox)(f, "chkDisquete").Checked = CheckState.Checked
                                           Programa.Pulsar(f, "btnAceptar")
                                       End Sub)
            p.Paso("frmImportacionDisquete", Sub(f)
                                                 Programa.Control(Of Control)(f, "txtFicheroDestino").Text = fichero
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Paso("frmTipoImportacionTrim", Sub(f)
                                                 ' Only two quarters are in the file, and the third
                                                 ' quarter's checkbox is expected to stay hidden.
                                                 Assert.False(Programa.Control(Of Control)(f, "chkTercero").Visible)
                                                 ' Unticking the second quarter leaves only the first
                                                 ' one selected for import.
                                                 Programa.Control(Of TextoCheckBox)(f, "chkSegundo").Checked = CheckState.Unchecked
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Mensaje("")
            p.Mensaje("Los datos se han importado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       Dim id = clsDatosGlobales.IdCuest
                                       id.COD_TRIMESTRE = 1
                                       ' The first quarter holds the imported 11 (11 × 1).
                                       Assert.Equal("11", clsCuestionario.DameValorClave(id, "C100"))
                                       id.COD_TRIMESTRE = 2
                                       ' The second quarter stays empty even though the file
                                       ' carried 22 for it, because it was not selected.
                                       Assert.Equal("", clsCuestionario.DameValorClave(id, "C100"))
                                       ' After importing only the first quarter, the maximum send
                                       ' quarter becomes 2.
                                       Assert.Equal(2, clsDatosGlobales.TrimestreMaximoEnvio)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("salir")
            ' Every step above is declared before the application starts. The lambdas therefore
            ' run later, as each named form or message appears during Application.Run.
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
