Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Xunit

''' <summary>
''' UI tests of the CBT questionnaire window. It also holds Escribir, which other test classes use
''' to put a value into a questionnaire cell.
''' </summary>
Public Class CuestionarioTests

    ''' <summary>
    ''' Puts valor into the cell for clave as a user would: it places the viewer on the field, fills
    ''' the visible editor and commits it. The test fails if the commit returns False.
    ''' </summary>
    Friend Shared Sub Escribir(ByVal f As Form, ByVal clave As String, ByVal valor As String)
        Dim dep = Programa.Control(Of Cyrania.CDRom.Depuracion.Controles.usrDepuracion)(f, "depuracion")
        ' Como un clic en la casilla de la clave.
        Dim visor = Programa.Control(Of Galvelor.AlviLia.NetTramitNet.NetTramitNet)(dep, "netTramitVisor")
        ' GetIdFV(0) picks the viewer's first form, so clave must be a field on that form.
        visor.SituarCampo(visor.Formulario.GetIdFV(0), clave)
        ' The search is recursive and more than one txtEdicio may exist. The first visible one is
        ' taken as the editor of the field just placed.
        dep.Controls.Find("txtEdicio", True).First(Function(c) c.Visible).Text = valor
        ' After this commit the value can be read through clsCuestionario.DameValorClave, as the
        ' tests check straight afterwards.
        Assert.True(dep.GuardaValorCampoActivo(True))
    End Sub

    ' Como un clic en la primera fila de la rejilla.
    Private Shared Sub Marcar(ByVal rj As Rejilla)
        Dim dg = rj.Controls.Find("dtGrid", True).OfType(Of DataGridView)().First()
        ' DataGridView does not accept a hidden cell as CurrentCell, so the first visible cell of
        ' row 0 is used.
        dg.CurrentCell = dg.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        dg.Rows(0).Selected = True
    End Sub

    ' Ventana del cuestionario: guardar, depurar con las relaciones incumplidas, trimestres 1º-4º e informe PDF.
    <Fact>
    Public Sub GuardarDepurarTrimestresEInforme()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The quarter values are set inside the action given to Entrar, before btnCuestionario
            ' opens the questionnaire with them.
            InicioTests.Entrar(p, Sub(f)
                                      ' Como deja HacerEnvioBE tras enviar el primer trimestre.
                                      clsDatosGlobales.TrimestreMaximoEnvio = 2
                                      clsDatosGlobales.Trimestre = 2
                                      Programa.Pulsar(f, "btnCuestionario")
                                  End Sub)
            p.Paso("frmDepuracion", Sub(f)
                                        ' With a maximum of 2, only the first two quarter menus
                                        ' are enabled. The expected array {True, True, False,
                                        ' False} lines up with Primer, Segundo, Tercer and Cuarto.
                                        Assert.Equal({True, True, False, False}, {"Primer", "Segundo", "Tercer", "Cuarto"}.Select(Function(t) Programa.Menu(f, t & " trimestre").Enabled))
                                        Assert.Equal(2, clsDatosGlobales.Trimestre)
                                        Escribir(f, "C100", "-5")
                                        ' The stored raw value keeps the sign exactly as typed,
                                        ' "-5".
                                        Assert.Equal("-5", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        ' After Guardar the data counts as recorded for this CIF,
                                        ' and Guardar stays disabled until something changes
                                        ' again.
                                        Assert.True(clsConfigurador.DatosGrabados(enumTipoCuestionario.CBT, "B12345674"))
                                        Assert.False(Programa.Menu(f, "Guardar").Enabled)
                                        Programa.Menu(f, "Depuración").PerformClick()
                                    End Sub)
            ' The depuration asks for confirmation first. The result grid is read in the next
            ' step.
            p.Mensaje("¿Desea depurar el cuestionario?")
            p.Paso("frmDepuracion", Sub(f)
                                        Dim rj = Programa.Control(Of Rejilla)(f, "rejillaResultado")
                                        ' Exactly one broken relation rule, R1, is expected for
                                        ' the negative value. Any other visible row makes the
                                        ' sequence comparison fail.
                                        Assert.Equal({"R1"}, rj.FilasVisibles().Select(Function(r) CStr(CType(r, DataRow)("COD_REGLARELACION"))))
                                        Programa.Menu(f, "Imprimir relaciones incumplidas").PerformClick()
                                        ' The report is checked as opened under its file name.
                                        Assert.True(p.Abierto("informeRelaciones.PDF"))
                                        Programa.Menu(f, "Primer trimestre").PerformClick()
                                    End Sub)
            ' Choosing a quarter that was already sent shows this message before the change takes
            ' effect.
            p.Mensaje("El trimestre 1 ya se ha enviado")
            p.Paso("frmDepuracion", Sub(f)
                                        ' Los datos del primer trimestre no tienen la cifra negativa.
                                        Assert.Equal(1, clsDatosGlobales.Trimestre)
                                        Assert.Empty(Programa.Control(Of Rejilla)(f, "rejillaResultado").FilasVisibles())
                                        f.Close()
                                    End Sub)
            ' Salir con datos guardados y sin fichero de envío ofrece generarlo.
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Con el primer trimestre enviado, Datos trimestrales ▸ Primer trimestre muestra el formulario de ese trimestre, y lo
    ' tecleado después se guarda en él.
    <Fact>
    Public Sub CambioDeTrimestreMuestraSuFormulario()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The quarter setup matches the previous test, so the Primer trimestre menu is enabled
            ' and leads to the already-sent message.
            InicioTests.Entrar(p, Sub(f)
                                      clsDatosGlobales.TrimestreMaximoEnvio = 2
                                      clsDatosGlobales.Trimestre = 2
                                      Programa.Pulsar(f, "btnCuestionario")
                                  End Sub)
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Primer trimestre").PerformClick())
            p.Mensaje("El trimestre 1 ya se ha enviado")
            ' 999 is typed into C100 key by key and then Tab, on the quarter 1 form shown after
            ' the change.
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.D9, Keys.D9, Keys.D9, Keys.Tab)
            p.Paso("frmDepuracion", Sub(f)
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' The first Close shows this message, answered with OK. The form stays open until the
            ' next step closes it.
            p.Mensaje("se ha modificado después de la última depuración", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))
            ' This is checked after the program has ended: the saved XML must contain 999 as an
            ' element value.
            Assert.Contains(">999<", File.ReadAllText(Path.Combine(p.Carpeta, "trabajo", "CBT_2026", "B12345674", "20263_1.ET.xml")))
        End Using
    End Sub

    ' Ficheros adjuntos (añadir, abrir, eliminar), ayudas, preguntas frecuentes, consultas y "acerca de" con la versión.
    <Fact>
    Public Sub AdjuntosAyudasYAcercaDe()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The attachment is written inside the test folder first, so it exists when the add
            ' dialog takes its path.
            Dim adjunto = Path.Combine(p.Carpeta, "balance.txt")
            File.WriteAllText(adjunto, "balance")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Ficheros adjuntos").PerformClick())
            p.Paso("frmFicherosAdjuntos", Sub(f) Programa.Pulsar(f, "btnAnadirFichero"))
            p.Paso("frmAnadirFicheroAdjunto", Sub(f)
                                                  Programa.Control(Of Control)(f, "txtFicheroAdjunto").Text = adjunto
                                                  ' Index 0 picks the first category, so the combo
                                                  ' must offer at least one.
                                                  Programa.Control(Of Galvelor.GARRATRA.Controles.TextBoxes.TextoComboBox)(f, "cbCategorias").SelectedIndex = 0
                                                  Programa.Pulsar(f, "btnAceptar")
                                              End Sub)
            p.Paso("frmFicherosAdjuntos", Sub(f)
                                              Dim rj = Programa.Control(Of Rejilla)(f, "rejillaFicheros")
                                              ' Exactly one row is expected after the add.
                                              Assert.Equal(1, rj.FilasVisibles().Count)
                                              ' Marcar selects the only row, so btnVerFichero acts
                                              ' on it.
                                              Marcar(rj)
                                              Programa.Pulsar(f, "btnVerFichero")
                                              ' The opened path ends in a documents folder with
                                              ' the file's own name, so the attachment is opened
                                              ' from the program's copy rather than from its
                                              ' original place.
                                              Assert.True(p.Abierto("/Documentos20263_1/balance.txt"))
                                          End Sub)
            p.Paso("frmFicherosAdjuntos", Sub(f)
                                              Dim rj = Programa.Control(Of Rejilla)(f, "rejillaFicheros")
                                              ' The grid is fetched again in this new step, and
                                              ' the row is reselected before deleting.
                                              Marcar(rj)
                                              Programa.Pulsar(f, "btnEliminarFichero")
                                          End Sub)
            p.Mensaje("¿Desea eliminar el fichero adjunto balance.txt?")
            p.Paso("frmFicherosAdjuntos", Sub(f)
                                              Assert.Empty(Programa.Control(Of Rejilla)(f, "rejillaFicheros").FilasVisibles())
                                              Programa.Pulsar(f, "btnSalir")
                                          End Sub)
            ' Leaving with modified attachments brings this question, answered No.
            p.Mensaje("Los ficheros adjuntos se han modificado", DialogResult.No)
            p.Paso("frmDepuracion", Sub(f)
                                        ' Each menu opens one document; the check below needs all
                                        ' three to have been opened.
                                        For Each menu In {"Índice de la ayuda", "Normas de cumplimentación", "Imprimir correspondencia con el PGC"}
                                            Programa.Menu(f, menu).PerformClick()
                                        Next
                                        Assert.True(p.Abierto("AyudaTrimestral.htm") AndAlso p.Abierto("Trimestral.pdf") AndAlso p.Abierto("CBTPGC2008.pdf"))
                                        Programa.Menu(f, "Preguntas frecuentes").PerformClick()
                                    End Sub)
            p.Paso("frmFAQs", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Consultas e incidencias").PerformClick())
            p.Paso("frmContactoCB", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Paso("frmDepuracion", Sub(f) Programa.Menu(f, "Acerca de").PerformClick())
            p.Paso("frmAcercaDe", Sub(f)
                                      Assert.Matches("CBT - Versión \d+\.\d+\.\d+\.\d+", Programa.Control(Of Control)(f, "Etiqueta2").Text)
                                      Programa.Pulsar(f, "btnAceptar")
                                  End Sub)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            ' The first Close shows this message, answered with OK. The form is closed again, and
            ' the save question that follows is answered No, which discards the questionnaire
            ' changes.
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Mensaje("¿Desea guardar los cambios del cuestionario?", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
