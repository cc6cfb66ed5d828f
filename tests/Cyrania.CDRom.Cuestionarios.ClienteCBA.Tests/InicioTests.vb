Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Bd
Imports Cyrania.CDRom.Comunes.Productos
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' Holds the company CIF and code shared by every test class, the login helpers, the exchange-file
''' builder and the first-access tests. Acceder takes a fresh run from the working folder to the
''' company code, and Entrar continues it up to the main screen for a company that has not
''' collaborated. Intercambio writes the exchange files that the import tests offer. Each test
''' registers its steps on a Programa in the order the screens appear, runs the application from
''' frmInicial and then checks the stored configuration.
''' </summary>
Public Class InicioTests

    ''' <summary>
    ''' Used for login, inside exchange files, and as the expected CIF in window titles and import
    ''' messages.
    ''' </summary>
    Public Const Cif As String = "B12345674"
    ''' <summary>
    ''' Typed twice on frmCodigo and written into every exchange file together with Cif.
    ''' </summary>
    Public Const Codigo As String = "4321"

    ' Directorio de trabajo, cláusulas RGPD y empresa nueva con su código (un CIF erróneo se rechaza).
    Public Shared Sub Acceder(ByVal p As Programa)
        ' Puts a folder inside p.Carpeta first in the combo and selects it, so the working data
        ' stays under the program's folder.
        p.Paso("frmSeleccionDirectorioTrabajo", Sub(f)
                                                    Dim combo = Programa.Control(Of TextoComboBox)(f, "txtDirectorioBaseTrabajo")
                                                    combo.Items.Insert(0, Path.Combine(p.Carpeta, "trabajo"))
                                                    combo.SelectedIndex = 0
                                                    Programa.Pulsar(f, "btnAceptar")
                                                End Sub)
        p.Paso("frmClausulasRGPG", Sub(f) Programa.Pulsar(f, "btnAceptar"))
        p.Paso("frmLogin", Sub(f)
                               ' Before a company is chosen the title ends in a space. After
                               ' login, " - " and the CIF are appended to it.
                               Assert.Equal("CBA - Cuestionario Anual ", f.Text)
                               ' A CIF one digit away from Cif is refused with a message, after
                               ' which the login window comes back.
                               Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345675"
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        p.Mensaje("", DialogResult.OK)
        p.Paso("frmLogin", Sub(f)
                               Programa.Control(Of Control)(f, "cmbCIF").Text = Cif
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        ' For a new company the code and its confirmation must match. The same Codigo also goes
        ' into the exchange files.
        p.Paso("frmCodigo", Sub(f)
                                Programa.Control(Of Control)(f, "txtCodigo").Text = Codigo
                                Programa.Control(Of Control)(f, "txtConfirmacion").Text = Codigo
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
    End Sub

    ' Empresa que no ha colaborado: tamaño (un "Sí" da el cuestionario normal) y pantalla principal.
    Public Shared Sub Entrar(ByVal p As Programa, ByVal alFinal As Action(Of Form))
        Acceder(p)
        p.Mensaje("¿Ha recibido", DialogResult.No)
        p.Mensaje("¿Ha colaborado", DialogResult.No)
        ' Employees Yes with the other two answers No selects the normal questionnaire. The
        ' reduced one in AltaPorTamanoYSalida needs all three answers to be No.
        p.Paso("frmTamano", Sub(f)
                                Programa.Control(Of CheckBox)(f, "chkEmpleadosSi").Checked = True
                                Programa.Control(Of CheckBox)(f, "chkTotalActivoNo").Checked = True
                                Programa.Control(Of CheckBox)(f, "chkCifraNetaNegociosNo").Checked = True
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
        ' After the check message the size window returns, and its button, which then reads
        ' Confirmar, is pressed again.
        p.Mensaje("Compruebe", DialogResult.OK)
        p.Paso("frmTamano", Sub(f) Programa.Pulsar(f, "btnAceptar"))
        p.Mensaje("Para facilitar", DialogResult.OK)
        p.Mensaje("miles de euros", DialogResult.OK)
        p.Mensaje("CNAE-2025", DialogResult.OK)
        ' alFinal is the caller's first action on the main screen, normally pressing the button of
        ' the feature under test.
        p.Paso("frmPrincipal", alFinal)
    End Sub

    ' Fichero de intercambio de Central de Balances (040) con un producto de claves y valores.
    Public Shared Function Intercambio(ByVal ruta As String, ByVal pregrabado As Boolean, ParamArray valores() As String) As String
        Dim ds As New DSTClaveValor
        For Each v In valores
            ' Each entry has the form "clave=valor". Only the text between the first and a
            ' possible second "=" is kept as the value, and an entry with no "=" throws.
            ds.CLAVE_VALOR.AddCLAVE_VALORRow(v.Split("="c)(0), v.Split("="c)(1))
        Next
        ' A single product built from the key-value table, marked as pre-recorded or not according
        ' to pregrabado.
        Dim productos As New List(Of datosProducto) From {FicheroIntercambio.DsClaveValor2Producto(ds, pregrabado)}
        ' The content is generated with the shared Cif and Codigo. Returning ruta lets callers
        ' create the file and keep its path in one expression.
        File.WriteAllBytes(ruta, FicheroIntercambio.GeneraContenidoMem(productos, Cif, Codigo))
        Return ruta
    End Function

    ''' <summary>
    ''' First access of a company that has not collaborated, then a checked exit. Afterwards the
    ''' session's exercise, the reduced subtype and the stored company code are verified.
    ''' </summary>
    <Fact>
    Public Sub AltaPorTamanoYSalida()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Acceder(p)
            p.Mensaje("¿Ha recibido", DialogResult.No)
            p.Mensaje("¿Ha colaborado", DialogResult.No)
            ' Sin responder se avisa; tres "No" dan el cuestionario reducido.
            p.Paso("frmTamano", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            ' Accepting the size window with nothing ticked warns about the number of employees
            ' and keeps the window open.
            p.Mensaje("número de empleados", DialogResult.OK)
            p.Paso("frmTamano", Sub(f)
                                    For Each c In {"chkEmpleadosNo", "chkTotalActivoNo", "chkCifraNetaNegociosNo"}
                                        Programa.Control(Of CheckBox)(f, c).Checked = True
                                    Next
                                    Programa.Pulsar(f, "btnAceptar")
                                End Sub)
            p.Mensaje("Compruebe", DialogResult.OK)
            p.Paso("frmTamano", Sub(f)
                                    Assert.Equal("Confirmar", Programa.Control(Of Control)(f, "btnAceptar").Text)
                                    Programa.Pulsar(f, "btnAceptar")
                                End Sub)
            p.Mensaje("Para facilitar", DialogResult.OK)
            p.Mensaje("miles de euros", DialogResult.OK)
            p.Mensaje("CNAE-2025", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("CBA - Cuestionario Anual - " & Cif, f.Text)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            ' Un "No" deja la pantalla principal abierta.
            p.Mensaje("¿Desea salir", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal(2025, clsDatosGlobales.Ejercicio)
            Assert.Equal(enumSubTipoCuestionario.Reducido, clsConfigurador.DameSubTipoCuestionario(Cif))
            Assert.Equal(Codigo, clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBA).DATOS_EMPRESA.FindByCIF(Cif).CODIGO)
        End Using
    End Sub

    ' Empresa que colaboró: primero se la remite a Central de Balances; después importa el fichero recibido,
    ' que fija el subtipo del cuestionario (el de otra empresa se rechaza).
    <Fact>
    Public Sub AltaConFicheroRecibido()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim bueno = Intercambio(Path.Combine(p.Carpeta, "ANUAL.CYRANIA"), True,
                                    "2=" & Cif, "CODIGO=" & Codigo, "EJERCICIO=2025", "SUBTIPO=N", "1=Ejemplo, S.A.", "500=300")
            Dim otro = Path.Combine(p.Carpeta, "OTRO.CYRANIA")
            ' An exchange file with no products and another CIF, which the import sends to the
            ' errors screen.
            File.WriteAllBytes(otro, FicheroIntercambio.GeneraContenidoMem(New List(Of datosProducto), "A58818501", Codigo))
            Acceder(p)
            p.Mensaje("¿Ha recibido", DialogResult.No)
            ' Answering Yes to having collaborated leads to a contact message and then back to the
            ' login window.
            p.Mensaje("¿Ha colaborado", DialogResult.Yes)
            p.Mensaje("Póngase en contacto", DialogResult.OK)
            p.Paso("frmLogin", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Mensaje("¿Ha recibido", DialogResult.Yes)
            p.Paso("frmImportacionDisquete", Sub(f)
                                                 Programa.Control(Of Control)(f, "txtFicheroDestino").Text = otro
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Paso("frmErrores", Sub(f) f.Close())
            p.Paso("frmImportacionDisquete", Sub(f)
                                                 Programa.Control(Of Control)(f, "txtFicheroDestino").Text = bueno
                                                 Programa.Pulsar(f, "btnAceptar")
                                             End Sub)
            p.Mensaje("importado correctamente", DialogResult.OK)
            ' A successful import skips the size window, because the subtype comes from SUBTIPO=N
            ' in the file and is checked as Normal after the run.
            p.Mensaje("Revíselos", DialogResult.OK)
            p.Mensaje("miles de euros", DialogResult.OK)
            p.Mensaje("CNAE-2025", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Assert.Equal(enumSubTipoCuestionario.Normal, clsConfigurador.DameSubTipoCuestionario(Cif))
            Assert.True(clsConfigurador.DatosGrabados(enumTipoCuestionario.CBA, Cif))
            Assert.Equal("300", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C500"))
            clsCuestionario.DescargaCuestionariosEmpresa(Cif)
        End Using
    End Sub

End Class
