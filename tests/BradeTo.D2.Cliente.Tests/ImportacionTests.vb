Imports System.IO
Imports System.Xml
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' Tests importing a deposit from a zip package, and then importing keys from the previous year's
''' XBRL instance.
''' </summary>
Public Class ImportacionTests

    ' Claves del listado de claves no importadas, y lo cierra.
    Private Shared Sub ClavesNoImportadas(ByVal g As Guion, ByVal claves As List(Of String))
        ' The step adds the first cell of each row to the caller's list as text. The list is
        ' filled only while Ejecutar runs, so it can be read only after Ejecutar.
        g.Paso("FrmClavesNoCargadas", Sub(f)
                                          claves.AddRange(Guion.Control(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                                          Guion.Pulsar(f, "btnCerrar")
                                      End Sub)
    End Sub

    ' Importar: el paquete zip de la huella de DEP1 (con su DEPOSITO.XBRL) se importa desde la selección como DEP2;
    ' luego se importa del año anterior la instancia XBRL de sus claves con el ejercicio anterior, que rellena la
    ' denominación vacía, y se listan las claves no importadas (el CNAE no válido).
    <Fact>
    Public Sub ImportarZipYAnoAnterior()
        Using g As New Guion()
            ' Both files live in the Guion temporary folder and are deleted with it on Dispose.
            Dim zip = Path.Combine(g.Carpeta, "DEP1.zip")
            Dim xbrl = Path.Combine(g.Carpeta, "anterior.xbrl")
            Dim noImportadas As New List(Of String)
            ' GenerarHuella queues the steps that end on FrmGeneracionEnvio, which is handled
            ' next.
            EnvioTests.GenerarHuella(g)
            g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
            g.Paso("frmPrincipal", Sub(f)
                                       ' Single fails unless the presentation folder holds exactly
                                       ' one zip. It is copied out before the deposit is closed.
                                       File.Copy(Directory.GetFiles(Globales.DepositoActual.PathPresentacion(), "*.zip").Single(), zip)
                                       Guion.Menu(f, "Cerrar").PerformClick()
                                   End Sub)
            g.Paso("frmSeleccion", Sub(f) Guion.Pulsar(f, "btnImportar"))
            g.Paso("FrmImportarDatos", Sub(f)
                                           ' The radio item is not in the Controls tree, so it is
                                           ' reached by member path.
                                           CType(Guion.Miembro(f, "UsrTipoFichero1.rbZIP"), TextoRadioButtonItem).Checked = True
                                           Guion.Pulsar(f, "btnSiguiente")
                                           Guion.Control(Of Control)(f, "txtFicheroDestino").Text = zip
                                           Guion.Pulsar(f, "btnSiguiente")
                                           ' The imported deposit gets a new name so that it does
                                           ' not clash with DEP1.
                                           Guion.Control(Of Control)(f, "txtNombre").Text = "DEP2"
                                           Guion.Control(Of Control)(f, "txtDescripcion").Text = "Importado"
                                           Guion.Pulsar(f, "btnSiguiente")
                                           Guion.Pulsar(f, "btnFinalizar")
                                       End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("DEP2", Globales.DepositoActual.Nombre)
                                       ' The key C1020 set by GenerarHuella must survive the zip
                                       ' round trip.
                                       Assert.Equal("EMPRESA DE PRUEBA SA", Globales.DepositoActual("C1020"))
                                       ' La instancia XBRL del ejercicio anterior, con el traductor del programa.
                                       Dim claves As New XmlDocument
                                       claves.Load(Globales.DepositoActual.PathClaves())
                                       ' The previous year's instance is built from the deposit's
                                       ' own key file. With EjercicioAplicacion 2024, ejer is
                                       ' 2023, and the periods passed are 2022-01-01 to 2022-12-31
                                       ' and 2023-01-01 to 2023-12-31.
                                       Dim ejer = Constantes.EjercicioAplicacion - 1
                                       ' Del ejercicio anterior también los años de inicio y cierre, que el XBRL lleva.
                                       For Each anio As XmlNode In claves.SelectNodes("//Clave[Codigo=11011 or Codigo=11021]/Valor") : anio.InnerText = CStr(ejer) : Next
                                       Dim instancia = New GestorXBRL.Traductor().GuardarXBRL(claves, 2007, "CBB", Constantes.EjercicioAplicacion, New Date(ejer - 1, 1, 1),
                                                                                              New Date(ejer - 1, 12, 31), New Date(ejer, 1, 1), New Date(ejer, 12, 31))
                                       instancia.Save(xbrl)
                                       ' These changes are made after the instance was saved, so
                                       ' they are not in it. The import must refill C1020 and
                                       ' clear the 9999 in C2014.
                                       Globales.DepositoActual("C1020") = ""
                                       Globales.DepositoActual("C2014") = "9999"
                                       Guion.Menu(f, "Importar año anterior...").PerformClick()
                                   End Sub)
            ' The changes pending from the previous step trigger the save prompt. Answering No
            ' keeps them off disk.
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Paso("FrmImportarDatos", Sub(f)
                                           CType(Guion.Miembro(f, "UsrTipoFichero1.rbXML"), TextoRadioButtonItem).Checked = True
                                           Guion.Pulsar(f, "btnSiguiente")
                                           Guion.Control(Of Control)(f, "txtFicheroDestino").Text = xbrl
                                           Guion.Pulsar(f, "btnFinalizar")
                                       End Sub)
            ' The list of keys that were not imported appears before the main window returns, so
            ' its step is queued here.
            ClavesNoImportadas(g, noImportadas)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("EMPRESA DE PRUEBA SA", Globales.DepositoActual("C1020"))
                                       ' C2014 ends up empty rather than keeping 9999.
                                       Assert.Equal("", Globales.DepositoActual("C2014"))
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(90)
            ' Exactly one key, 2014, is reported as not imported.
            Assert.Equal({"2014"}, noImportadas)
        End Using
    End Sub

End Class
