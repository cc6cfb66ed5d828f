Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports Xunit

Public Class TitularesRealesTests

    ' Alta de un titular real en el asistente TR con su porcentaje del capital en la participada.
    Private Shared Sub AltaTitular(ByVal g As Guion, ByVal nombre As String, ByVal documento As String, ByVal porcentaje As String)
        g.Paso("frmAsistente", Sub(f) Guion.Pulsar(f, "btnAltaTR"))
        g.Paso("frmPersonaFisica", Sub(f)
                                       Guion.Control(Of Control)(f, "txtApellidosNombre").Text = nombre
                                       Guion.Control(Of Control)(f, "txtDocumento").Text = documento
                                       Guion.Control(Of Control)(f, "dtpFechaNacimiento").Text = "01/02/1970"
                                       For Each combo In {("txtPaisExpedicion", "ES"), ("txtTipoDocumento", "1"), ("txtNacionalidad", "ES"), ("txtResidencia", "ES")}
                                           Dim cmb = Guion.Control(Of ComboBox)(f, combo.Item1)
                                           cmb.SelectedItem = cmb.Items.Cast(Of Object).First(Function(i) CallByName(i, "Codigo", CallType.Get).ToString() = combo.Item2)
                                       Next
                                       Guion.Pulsar(f, "btnAceptar")
                                   End Sub)
        g.Paso("frmAsistente", Sub(f)
                                   Dim titulares = Guion.Control(Of DataGridView)(f, "tablaParticipantes")
                                   titulares.Rows.Cast(Of DataGridViewRow).First(Function(r) CallByName(r.DataBoundItem, "Documento", CallType.Get).ToString() = documento).Selected = True
                                   Dim grid = Guion.Control(Of DataGridView)(f, "tablaParticipadas")
                                   grid.CurrentCell = grid.Rows(0).Cells(2)
                                   grid.BeginEdit(True)
                                   grid.EditingControl.Text = porcentaje
                                   grid.EndEdit()
                               End Sub)
    End Sub

    ' Dos titulares reales con el asistente TR: Aceptar escribe sus claves en el depósito; la huella digital hace el
    ' ZIP del depósito con los dos, y su clave de versión es la de los metadatos 4.0 para el lector del agente (030).
    ' Una fecha del cambio de datos TR anterior al cierre del ejercicio da su aviso, y la instancia XBRL del ZIP
    ' dice el ejercicio que el depósito nuevo trae: del 1 de enero al 31 de diciembre.
    <Fact>
    Public Sub DosTitularesRealesEnElDepositoConSuVersion()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       Globales.DepositoActual("C1020") = "EMPRESA DE PRUEBA SA"
                                       Globales.DepositoActual("C1037") = "empresa@ejemplo.es"
                                       Globales.DepositoActual("C8081209") = "presentante@ejemplo.es"
                                       Globales.DepositoActual("C8081001") = "28001"
                                       Globales.DepositoActual("C1025") = "28001"
                                       Globales.DepositoActual("C8080829") = "1"
                                       Guion.Menu(f, "Asistente TR").PerformClick()
                                   End Sub)
            AltaTitular(g, "GARCIA LOPEZ, JUAN", "12345678Z", "40")
            AltaTitular(g, "PEREZ RUIZ, ANA", "87654321X", "35")
            g.Paso("frmAsistente", Sub(f) Guion.Pulsar(f, "btnAceptar"))
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal({"GARCIA LOPEZ, JUAN", "PEREZ RUIZ, ANA"}, {Globales.DepositoActual("C8230001"), Globales.DepositoActual("C8230011")})
                                       Assert.Equal("87654321X", Globales.DepositoActual("C8230014"))
                                       ' 1 de junio (6 de enero sin la cultura es-ES): antes del cierre en los dos casos.
                                       TecladoTests.Teclear("C8234002", "01.06." & Constantes.EjercicioAplicacion & vbTab)
                                       Guion.Menu(f, "Generar huella digital...").PerformClick()
                                   End Sub)
            ' Al salir de la fecha del cambio TR se ofrece el asistente una sola vez.
            CamposTests.Caja(g, "asistente para rellenar los datos de los titulares reales", DialogResult.No)
            g.Mensaje("debe ser la de la aprobación de las cuentas", DialogResult.No)
            g.Mensaje("modelo informativo sobre acciones", DialogResult.No)
            g.Mensaje("Antes de continuar debe guardar los cambios")
            g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnSiguiente"))
            g.Paso("FrmGeneracionEnvio", Sub(f)
                                             Guion.Pulsar(f, "btnSiguiente")
                                             Guion.Pulsar(f, "btnFinalizar")
                                         End Sub)
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            g.Ejecutar(90)
            Dim zip = Directory.GetFiles(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "Presentacion"), "*.zip").Single()
            Dim xml = Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("DEPOSITO.XML", File.ReadAllBytes(zip))
            Dim deposito As New Xml.XmlDocument
            deposito.Load(New MemoryStream(xml))
            Dim claves = ClavesD2Persistencia.ConsultarXML(deposito, True).Claves
            Assert.Equal({"GARCIA LOPEZ, JUAN", "PEREZ RUIZ, ANA"}, {claves("8230001"), claves("8230011")})
            Assert.Equal("4.0", UtilesClaveVersion.CalculaClaveVersionMetadatos(xml))
            Dim xbrl = System.Xml.Linq.XDocument.Load(New MemoryStream(Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeFichero("DEPOSITO.XBRL", File.ReadAllBytes(zip))))
            Dim fecha = Function(p As String) String.Join("-", {"Ano", "Mes", "Dia"}.Select(Function(x) xbrl.Root.Elements().Single(Function(e) e.Name.LocalName = x & p).Value))
            Assert.Equal({Constantes.EjercicioAplicacion & "-1-1", Constantes.EjercicioAplicacion & "-12-31"}, {fecha("Inicio"), fecha("Cierre")})
        End Using
    End Sub

End Class
