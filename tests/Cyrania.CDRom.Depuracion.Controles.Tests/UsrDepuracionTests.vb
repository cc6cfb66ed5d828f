Imports System.IO
Imports Cyrania.CDRom.Comunes.AccesoRecursos
Imports Cyrania.CDRom.Comunes.Controles
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion
Imports Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Metadatos.Negocio
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.NetTramitNet
Imports Galvelor.GARRATRA.Controles.Botones
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports Galvelor.GARRATRA.Controles.Persistencia.ConfiguracionXML
Imports Galvelor.GARRATRA.Controles.Rejilla
Imports Xunit

''' <summary>
''' UI tests of usrDepuracion hosted in a real Form. Controls are found by name, and mouse events
''' are sent through reflection to the controls' protected handlers.
''' </summary>
Public Class UsrDepuracionTests

    ''' <summary>
    ''' Searches the whole control tree for the name and takes the first visible match. It throws if
    ''' no visible control has that name or if the control is not of type T.
    ''' </summary>
    Private Shared Function Buscar(Of T As Control)(ByVal padre As Control, ByVal nombre As String) As T
        Return CType(padre.Controls.Find(nombre, True).First(Function(c) c.Visible), T)
    End Function

    ''' <summary>
    ''' Returns the relation codes of the rows the grid shows, casting each row to the result row
    ''' type.
    ''' </summary>
    Private Shared Function Incumplidas(ByVal rj As Rejilla) As String()
        Return rj.FilasVisibles().Select(Function(f) CType(f, DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow).COD_REGLARELACION).ToArray()
    End Function

    ' Pulsa el botón con el ratón sobre la barra: en Mono PerformClick no lanza el ItemClicked de la barra.
    Private Shared Sub Pulsar(ByVal boton As ToolStripItem)
        ' The point is the item's centre within its strip, using integer division. Move, down and
        ' up are sent in that order so the strip sees the item hovered, pressed and released.
        Dim raton As New MouseEventArgs(MouseButtons.Left, 1, boton.Bounds.X + boton.Width \ 2, boton.Bounds.Y + boton.Height \ 2, 0)
        For Each evento As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(ToolStrip).GetMethod(evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(boton.Owner, New Object() {raton})
        Next
    End Sub

    ' Da de alta el cuestionario de prueba y deja sus gestores de visualización y depuración y la persistencia dada.
    Private Shared Function Preparar(ByVal persistencia As IAgentePersistencia, ByRef fg As FormulsGlob) As IDInstCuest
        ' With C300=100 and C400=90, relation R2 (C300 = C400) fails. R3 also fails with these
        ' values and clears once C500 becomes 5.
        Dim cuest As New CuestionarioPrueba
        Dim id = CuestionarioPrueba.Id("CBA", "N", 2025)
        cuest.Alta(id, "100=60", "200=40", "300=100", "400=90", "500=0")
        fg = New FormulsGlob(cuest)
        ' The singletons are replaced on every call, so each test works with its own cache fg and
        ' the persistence it passes in.
        singletonGestorVisualizacion.Instancia = New GestorVisualizacion(fg, New clsVisualizacionesDisco(True))
        singletonGestorDepuracion.Instancia = New GestorDepuracion(fg, New clsWorkflowsDisco(True), New clsClavesDisco(True))
        singletonPersistencia.Instancia = persistencia
        Return id
    End Function

    <Fact>
    Public Sub MuestraElCuestionarioDepuraYAbreElDetalleDeLaRelacion()
        Dim fg As FormulsGlob = Nothing
        Dim id = Preparar(New clsAgentePersistenciaDisco(), fg)
        Dim fv As FormulValor = fg.DameFormulValor(id, True)

        ' The subscriber for C500 records each change as campo=valor and leaves the ByRef cambiar
        ' as it is.
        Dim depuracion As New usrDepuracion With {.Dock = DockStyle.Fill}
        Dim modificadas As New List(Of String)
        depuracion.SuscribirValorClavesModificadasDespuesValidar(New List(Of String) From {"C500"},
                                                                 Sub(campo As String, valor As String, ByRef cambiar As Boolean) modificadas.Add(campo & "=" & valor))
        Try
            Using frm As New Form With {.Width = 1000, .Height = 750}
                frm.Controls.Add(depuracion)
                depuracion.InicializarDepuracion(id, True, New clsConfiguracionCdRom)
                frm.Show()
                ' DoEvents lets the shown form process pending layout and paint messages before
                ' its controls are inspected.
                Application.DoEvents()

                ' Sin la fuente Marlett el botón del panel no muestra dígitos.
                Dim boton = Buscar(Of Button)(depuracion, "btnMinimitzarDepuracio")
                Assert.True(boton.Font.Name = "Marlett" OrElse Not Char.IsDigit(boton.Text(0)))

                ' Al inicializar se pasan las reglas: la pestaña del conjunto lista las relaciones incumplidas.
                Dim visor = Buscar(Of NetTramitNet)(depuracion, "netTramitVisor")
                Dim pestanas = Buscar(Of TabControl)(depuracion, "tabCtl")
                ' Only one tab, CUADRE, is expected, and its label counts the two unmet relations
                ' R2 and R3.
                Assert.Equal({"CUADRE"}, pestanas.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
                Dim rejilla = Buscar(Of Rejilla)(pestanas, "rejillaResultado")
                Assert.Equal({"R2", "R3"}, Incumplidas(rejilla))
                Assert.Equal("2", Buscar(Of Label)(pestanas, "lbIncumplidas").Text)

                ' Detalle de R2 (C300 = C400): se sitúa en C400 y se corrige su valor.
                Dim titulo As String = Nothing, campoActivo As String = Nothing
                ' Inside the modal window, selecting row 0 of the right grid moves the viewer to
                ' its field, which is read back as campoActivo. Setting Valor to 100 makes C400
                ' equal C300, so after btAceptar only R3 remains.
                AbrirDetalle(depuracion, Sub(f)
                                             titulo = f.Text
                                             Dim derecha = Buscar(Of Rejilla)(f, "rejillaClavesDer")
                                             derecha.SeleccionarFila(0)
                                             Dim idFormul As IIdFormul = Nothing
                                             visor.ObtenerCampoActivo(idFormul, campoActivo)
                                             CType(derecha.DataSource, DataSet).Tables("Campos").Rows(0)("Valor") = "100"
                                         End Sub, "btAceptar")
                Assert.StartsWith("Código de relación: R2.", titulo)
                Assert.Equal("C400", campoActivo)
                ' fv comes from the same cache fg the control edits, so the accepted value shows
                ' up without a reload.
                Assert.Equal(100D, fv.GetCamp("C400").Valor)
                Assert.Equal({"R3"}, Incumplidas(rejilla))

                ' Lo escrito en el cuestionario llega a los valores y a quien se suscribió.
                depuracion.SituarCampo("C500")
                ' The text typed into the viewer's edit box is stored by GuardaValorCampoActivo
                ' and reaches the subscriber. Depurar then runs the rules again and R3 clears.
                Buscar(Of TextBox)(visor, "txtEdicio").Text = "5"
                Assert.True(depuracion.GuardaValorCampoActivo(True))
                Assert.Equal(5D, fv.GetCamp("C500").Valor)
                Assert.Equal({"C500=5"}, modificadas)
                depuracion.Depurar()
                Assert.Empty(Incumplidas(rejilla))
                Assert.Equal("0", Buscar(Of Label)(pestanas, "lbIncumplidas").Text)
            End Using
        Finally
            ' The configuration folder is removed even when an assert fails.
            If Directory.Exists(DirectoriosCuestionarios.Configuracion) Then Directory.Delete(DirectoriosCuestionarios.Configuracion, True)
        End Try
    End Sub

    ' Abre el detalle de la primera relación incumplida desde la barra, aplica accion a la ventana y la cierra con boton.
    Private Shared Sub AbrirDetalle(ByVal depuracion As usrDepuracion, ByVal accion As Action(Of Form), Optional ByVal boton As String = "btCancelar")
        ' The detail window is modal and blocks the click that opens it. A 50 ms forms timer,
        ' whose Tick runs inside the modal message loop, waits for a modal form, runs accion, then
        ' clicks boton to close it. An exception from accion is kept and asserted only after the
        ' window has closed.
        Dim fallo As Exception = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal)
                               ' The timer keeps polling until the dialog is actually open and
                               ' stops only when it finds it.
                               If f Is Nothing Then Return
                               t.Stop()
                               Try
                                   accion(f)
                               Catch ex As Exception
                                   fallo = ex
                               End Try
                               ' The click happens even when accion failed, so the window is
                               ' always closed and the blocked call returns.
                               Buscar(Of Boton)(f, boton).PerformClick()
                           End Sub
        t.Start()
        Dim rejilla = Buscar(Of Rejilla)(depuracion, "rejillaResultado")
        ' The first visible row is selected so the detail opens for the first unmet relation.
        rejilla.SeleccionarFila(rejilla.FilasVisibles()(0))
        Pulsar(Buscar(Of ToolStrip)(depuracion, "BarraHerramientas").Items("tlbBtnDetalleRegla"))
        t.Dispose()
        Assert.Null(fallo)
    End Sub

    <Fact>
    Public Sub ElAdministradorGuardaElTamanoDelDetalleSiSoloGuardanLosAdministradores()
        ' AgenteMemoria keeps the saved configurations in memory so the test can read them back.
        Dim agente As New AgenteMemoria
        Dim id = Preparar(agente, Nothing)

        Using frm As New Form With {.Width = 1000, .Height = 750}
            Dim depuracion As New usrDepuracion With {.Dock = DockStyle.Fill}
            frm.Controls.Add(depuracion)
            depuracion.InicializarDepuracion(id, True, New clsConfiguracionCdRom With {.guardarPersistenciaSoloAdministrador = True})
            frm.Show()
            Application.DoEvents()

            ' El administrador abre el detalle, lo cierra, y al volver a abrirlo lo ensancha.
            AbrirDetalle(depuracion, Sub(f) Return)
            Dim ancho As Integer
            AbrirDetalle(depuracion, Sub(f)
                                         f.Width += 60
                                         ancho = f.Width
                                     End Sub)
            ' Exactly one saved configuration must have a gbSituacionWidth entry (Single fails on
            ' none or several), and its Size.Width must equal the widened width.
            Dim guardada = agente.Guardadas.Values.Select(Function(c) New XMLConfig(c)).Single(Function(c) c.Buscar("gbSituacionWidth") <> "")
            Assert.Equal(ancho.ToString(), guardada.Buscar("Size.Width"))
        End Using
    End Sub

    ' Arrastra el separador con el ratón hasta y (coordenadas del SplitContainer).
    Private Shared Sub Arrastrar(ByVal split As SplitContainer, ByVal y As Integer)
        ' Mouse down is sent one pixel below SplitterDistance, on the splitter bar, then move and
        ' up are sent at y, all at the horizontal middle. DoEvents after each step lets the
        ' control handle it.
        Dim x As Integer = split.Width \ 2
        For Each paso In {New KeyValuePair(Of String, Integer)("OnMouseDown", split.SplitterDistance + 1),
                          New KeyValuePair(Of String, Integer)("OnMouseMove", y),
                          New KeyValuePair(Of String, Integer)("OnMouseUp", y)}
            GetType(SplitContainer).GetMethod(paso.Key, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(split, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, paso.Value, 0)})
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub ElBotonDelPanelRestauraLaDepuracionPlegadaArrastrando()
        Using frm As New Form With {.Width = 1000, .Height = 600}
            Dim depuracion As New usrDepuracion With {.Dock = DockStyle.Fill}
            frm.Controls.Add(depuracion)
            frm.Show()
            Application.DoEvents()
            Dim split = Buscar(Of SplitContainer)(depuracion, "splitContenidor")
            Dim boton = Buscar(Of Button)(depuracion, "btnMinimitzarDepuracio")

            ' El usuario pliega la depuración arrastrando el separador hasta abajo; un clic la vuelve a abrir.
            Arrastrar(split, split.Height - 2)
            Dim plegado As Integer = split.SplitterDistance
            ' Collapsed means the splitter sits within the button's height plus 3 pixels of the
            ' bottom.
            Assert.True(plegado >= depuracion.Height - boton.Height - 3)
            boton.PerformClick()
            Application.DoEvents()
            Assert.True(split.SplitterDistance < plegado)
        End Using
    End Sub

End Class
