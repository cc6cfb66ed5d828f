Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Xunit

Public Class CuestionarioTests

    ' Como un clic en la casilla de la clave y su valor tecleado (o elegido, en una lista jerárquica).
    Friend Shared Sub Escribir(ByVal f As Form, ByVal clave As String, ByVal valor As String)
        ' Works through the debugging control named depuracion and its form viewer, so the value
        ' goes in the way a user would enter it, not straight into the data.
        Dim dep = Programa.Control(Of Cyrania.CDRom.Depuracion.Controles.usrDepuracion)(f, "depuracion")
        Dim visor = Programa.Control(Of Galvelor.AlviLia.NetTramitNet.NetTramitNet)(dep, "netTramitVisor")
        ' Moves the viewer to the key on the form's first value id, which makes that field the
        ' active one.
        visor.SituarCampo(visor.Formulario.GetIdFV(0), clave)
        ' A visible text editor means a field that takes typed text; otherwise the value is picked
        ' from the hierarchical tree.
        Dim texto = dep.Controls.Find("txtEdicio", True).FirstOrDefault(Function(c) c.Visible)
        If texto IsNot Nothing Then
            texto.Text = valor
        Else
            Dim arbol = Programa.Control(Of TreeView)(dep, "treeLlista")
            ' Among all nodes flattened in preorder, the last one whose Tag equals the value is
            ' selected.
            arbol.SelectedNode = Nodos(arbol.Nodes).Last(Function(n) CStr(n.Tag) = valor)
        End If
        ' Saving the active field must report success, or the test fails here.
        Assert.True(dep.GuardaValorCampoActivo(True))
    End Sub

    Private Shared Function Nodos(ByVal lista As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Preorder flattening: each node, then its whole subtree, recursively.
        Return lista.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Nodos(n.Nodes)))
    End Function

    Private Shared Function Valor(ByVal clave As String) As String
        ' Reads the stored value of the open questionnaire, so assertions check the data rather
        ' than the screen.
        Return clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, clave)
    End Function

    ' Ventana del cuestionario anual: ayuda, normas, manuales de la CNAE (correspondencia 09-25) y su lista,
    ' ventanas de desglose de las claves especiales, correo, cálculo automático, guardar y depurar; al salir
    ' se ofrece generar el envío.
    <Fact>
    Public Sub CnaeDesglosesCalculoGuardarYDepurar()
        ' Fixes the thread culture to es-ES so number and date handling does not depend on the
        ' machine.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        ' Steps are queued against window names and message texts in the order they should appear,
        ' then Ejecutar runs the application that they act on.
        Using p As New Programa
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        ' The title joins the CIF with the questionnaire, subtype
                                        ' and exercise.
                                        Assert.Equal(InicioTests.Cif & " : CBA Normal 2025", f.Text)
                                        For Each m In {"Índice de la ayuda", "Normas de cumplimentación", "Tabla de conversión CNAE-2009 a CNAE-2025", "Notas explicativas CNAE-2009", "Notas explicativas CNAE-2025"}
                                            ' Each help menu item opens one document, and the
                                            ' documents are checked in the same order below.
                                            Programa.Menu(f, m).PerformClick()
                                        Next
                                        For Each documento In {"AyudaAnual.htm", "Normal.pdf", "Correspondencia_CNAE09_CNAE25_15012025.xlsx", "NotasExplicativas_CNAE_09.pdf", "notas_explicativas_CNAE_2025.pdf"}
                                            Assert.True(p.Abierto(documento), documento)
                                        Next
                                        ' A CNAE code typed into C601 is stored exactly as typed.
                                        Escribir(f, "C601", "6201")
                                        Assert.Equal("6201", Valor("C601"))
                                        ' 5 in C701 opens the assets pop-up, which the next step
                                        ' cancels.
                                        Escribir(f, "C701", "5")
                                    End Sub)
            p.Paso("frmPopUpActivos", Sub(f) Programa.Pulsar(f, "btnCancelar"))
            ' Planes de remuneración sólo se abre con un "1".
            p.Paso("frmDepuracion", Sub(f)
                                        ' 2 opens nothing; the 1 that follows opens the
                                        ' remuneration plans pop-up.
                                        Escribir(f, "C707", "2")
                                        Escribir(f, "C707", "1")
                                    End Sub)
            p.Paso("frmPopUpPlanesRemuneracionEmp", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            ' An address with no at sign brings up the mail format message, acknowledged with OK.
            p.Paso("frmDepuracion", Sub(f) Escribir(f, "C800", "sin arroba"))
            p.Mensaje("formato del correo", DialogResult.OK)
            ' Cálculo automático: se pregunta al activarlo (un "No" lo deja apagado), no al apagarlo.
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Cálculo automático de partidas").PerformClick())
            p.Mensaje("activar el cálculo automático", DialogResult.No)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.False(Programa.Menu(f, "Cálculo automático de partidas").Checked)
                                        Programa.Menu(f, "Cálculo automático de partidas").PerformClick()
                                    End Sub)
            p.Mensaje("activar el cálculo automático", DialogResult.Yes)
            p.Paso("frmDepuracion", Sub(f)
                                        Dim menu = Programa.Menu(f, "Cálculo automático de partidas")
                                        Assert.True(menu.Checked)
                                        ' Once calculation is on, C900 and C901 are both filled
                                        ' with 1.
                                        Assert.Equal({"1", "1"}, {Valor("C900"), Valor("C901")})
                                        menu.PerformClick()
                                        Assert.False(menu.Checked)
                                        ' Turning it off clears C900 but keeps C901.
                                        Assert.Equal({"", "1"}, {Valor("C900"), Valor("C901")})
                                        ' Guardar y depurar: el total activo no cuadra con sus partidas.
                                        For Each v In {"C100=60", "C200=40", "C300=90", "C400=90", "C500=10"}
                                            ' Each key=value pair is split at the equals sign;
                                            ' these totals do not match, so only R1 fails.
                                            Escribir(f, v.Split("="c)(0), v.Split("="c)(1))
                                        Next
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        ' Saving records the company's data and disables Guardar.
                                        Assert.True(clsConfigurador.DatosGrabados(enumTipoCuestionario.CBA, InicioTests.Cif))
                                        Assert.False(Programa.Menu(f, "Guardar").Enabled)
                                        Programa.Menu(f, "Depuración").PerformClick()
                                    End Sub)
            ' Depuración asks for confirmation before running.
            p.Mensaje("¿Desea depurar el cuestionario?")
            p.Paso("frmDepuracion", Sub(f)
                                        Dim rj = Programa.Control(Of Rejilla)(f, "rejillaResultado")
                                        ' Only rule R1 remains among the visible result rows.
                                        Assert.Equal({"R1"}, rj.FilasVisibles().Select(Function(r) CStr(CType(r, DataRow)("COD_REGLARELACION"))))
                                        f.Close()
                                    End Sub)
            ' Leaving without having generated the envío file brings up a prompt, answered No.
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            ' Runs the program from its initial window; the queued steps act as each window
            ' appears.
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Procesos del lector de ficheros cifrados (068) en marcha.
    Private Shared Function Lectores() As List(Of String)
        ' Lists processes by scanning /proc, so this works only on Linux; each directory's cmdline
        ' is searched for the reader's executable name, and the directory name, which is the PID,
        ' is returned.
        Return Directory.GetDirectories("/proc").Where(Function(d)
                                                           Try
                                                               Return File.ReadAllText(Path.Combine(d, "cmdline")).Contains("DescifradoFicheros.Cliente.exe")
                                                           Catch
                                                               ' A process may end or be unreadable during the
                                                               ' scan; it is then skipped.
                                                               Return False
                                                           End Try
                                                       End Function).Select(Function(d) Path.GetFileName(d)).ToList()
    End Function

    ' Archivo ▸ Recepción de ficheros cifrados arranca el lector (068) desde la carpeta del programa.
    <Fact>
    Public Sub RecepcionDeFicherosCifrados()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The snapshot taken before starting makes only readers launched by the menu count.
            Dim antes = Lectores()
            Dim nuevos As New List(Of String)
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        Programa.Menu(f, "Recepción de ficheros cifrados").PerformClick()
                                        ' Polls up to 50 times at 100 ms, about five seconds, for
                                        ' a new reader.
                                        For i = 1 To 50
                                            nuevos = Lectores().Except(antes).ToList()
                                            If nuevos.Count > 0 Then Exit For
                                            Thread.Sleep(100)
                                        Next
                                        f.Close()
                                    End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("¿Desea salir")
            Try
                p.Ejecutar(Sub() Application.Run(New frmInicial))
                ' Exactly one reader must have been started.
                Assert.Single(nuevos)
            Finally
                For Each pid In nuevos
                    ' Kills every new reader in Finally so none outlives the test, even when an
                    ' assertion fails.
                    Process.GetProcessById(CInt(pid)).Kill()
                Next
            End Try
        End Using
    End Sub

End Class
