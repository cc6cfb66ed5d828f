Imports System.Globalization
Imports BradeTo.GrafosTR.Asistente
Imports BradeTo.GrafosTR.Desposito2InfoTR
Imports BradeTo.GrafosTR.Estructuras
Imports Galvelor.GARRATRA.Controles.Botones
Imports Microsoft.Msagl.GraphViewerGdi
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real WinForms assistant: the main form is shown, modal dialogs and message boxes are
''' answered from timers, and the resulting objects, graph nodes and output keys are checked. The
''' thread culture and Application.OpenForms are shared, which is why the assembly disables parallel
''' test runs.
''' </summary>
Public Class AsistenteTests

    ' Las fechas y los porcentajes se escriben con la cultura del equipo, que en el programa es la española.
    Public Sub New()
        ' xUnit creates a new instance for each test, so this constructor resets the culture to
        ' es-ES before every test, including after the one that switches to en-US.
        CultureInfo.CurrentCulture = New CultureInfo("es-ES")
    End Sub

    ''' <summary>
    ''' Atiende el primer diálogo visible que cumpla el filtro en cuanto aparece (el formulario que lo abre
    ''' queda esperando en ShowDialog).
    ''' </summary>
    Private Shared Function Atender(filtro As Func(Of Form, Boolean), accion As Action(Of Form)) As Timer
        ' A WinForms timer ticks on the UI thread even while ShowDialog or MessageBox is blocking,
        ' because the modal loop keeps pumping messages. Every 50 ms it looks for a visible form
        ' matching the filter. The caller disposes the returned timer with Using, which also stops
        ' it if no form ever appeared.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Visible AndAlso filtro(f) Then
                                       ' The timer is stopped before acting so the action runs
                                       ' once, even if the form is still open on the next tick.
                                       t.Stop()
                                       accion(f)
                                       ' The loop stops after acting because the action may close
                                       ' forms and change OpenForms while it is being enumerated.
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Responde a un MessageBox y guarda su título.</summary>
    Private Shared Function Responder(respuesta As DialogResult, titulos As List(Of String)) As Timer
        ' Message boxes are recognised by that type name. Setting DialogResult closes the modal
        ' form and makes respuesta the value the application's MessageBox call returns. The title
        ' is recorded so tests can tell which message appeared.
        Return Atender(Function(f) f.GetType().Name = "MessageBoxForm",
                       Sub(f)
                           titulos.Add(f.Text)
                           f.DialogResult = respuesta
                       End Sub)
    End Function

    Private Shared Function Control(Of T As Control)(f As Control, nombre As String) As T
        ' The search includes nested containers. Indexing with (0) throws if no control has that
        ' name, so a renamed control fails loudly.
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    Private Shared Sub Elegir(f As Form, combo As String, codigo As String)
        Dim cmb = Control(Of ComboBox)(f, combo)
        ' Items are matched through a late-bound Codigo property. First throws if no item has that
        ' code.
        cmb.SelectedItem = cmb.Items.Cast(Of Object).First(Function(i) CallByName(i, "Codigo", CallType.Get).ToString() = codigo)
    End Sub

    Private Shared Sub Pulsar(f As Control, boton As String)
        Control(Of Boton)(f, boton).PerformClick()
        ' DoEvents lets queued messages from the click run before the test goes on to its next
        ' step.
        Application.DoEvents()
    End Sub

    Private Shared Sub SeleccionarParticipante(frm As Form, documento As String)
        Dim grid = Control(Of DataGridView)(frm, "tablaParticipantes")
        ' Rows of the participants grid are bound to Sociedad objects, while the participadas grid
        ' keeps its Sociedad in the row Tag, as EditarParticipada shows.
        Dim fila = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, Sociedad).Documento = documento)
        grid.CurrentCell = fila.Cells(0)
        Application.DoEvents()
    End Sub

    ''' <summary>Escribe un porcentaje en la rejilla de participadas del participante seleccionado.</summary>
    Private Shared Sub EditarParticipada(frm As Form, participada As String, columna As Integer, texto As String)
        Dim grid = Control(Of DataGridView)(frm, "tablaParticipadas")
        Dim fila = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.Tag, Sociedad).Documento = participada)
        grid.CurrentCell = fila.Cells(columna)
        ' Editing through BeginEdit, the editing control and EndEdit runs the grid's validation
        ' and commit as for typed input. This is what lets an out-of-range value be rejected.
        grid.BeginEdit(True)
        grid.EditingControl.Text = texto
        grid.EndEdit()
        Application.DoEvents()
    End Sub

    Private Shared Function ClavesSoloDeclarante() As Dictionary(Of String, String)
        ' Only the declarant's own keys are given, with no beneficial owner, so the graph starts
        ' empty.
        Return New Dictionary(Of String, String) From {{"8080829", "1"}, {"1020", "DECLARANTE SA"}, {"1010", "A58818501"}}
    End Function

    ''' <summary>
    ''' Depósito con un titular real (30% directo) y HOLDING SL, de la que tiene el 70% y que tiene el 35% de la
    ''' declarante (indirecto declarado 24,5).
    ''' </summary>
    Private Shared Function ClavesConTitular() As Dictionary(Of String, String)
        ' The values are listed as a flat array of key/value pairs. The declared indirect 24.5
        ' matches the calculated one, 70% × 35% = 24.5.
        Dim claves = ClavesSoloDeclarante()
        Dim valores = {"8230001", "GARCIA LOPEZ, JUAN", "8230002", "ES", "8230003", "1", "8230004", "12345678Z",
                       "8230005", "01/02/1970", "8230006", "ES", "8230007", "ES", "8230008", "30,00", "8230009", "24,5",
                       "8230201", "12345678Z", "8230202", "2", "8230203", "HOLDING SL", "8230204", "ES", "8230205", "2",
                       "8230206", "B12345674", "8230207", "ES", "8230208", "CALLE MAYOR 1", "8230209", "MADRID T1 F1",
                       "8231001", "12345678Z", "8231002", "12345678Z", "8231003", "B12345674", "8231004", "70",
                       "8231011", "12345678Z", "8231012", "B12345674", "8231013", "A58818501", "8231014", "35"}
        ' Even indices hold keys and the following index holds the value. Assigning through the
        ' indexer overwrites keys that ClavesSoloDeclarante already set.
        For i = 0 To valores.Length - 1 Step 2
            claves(valores(i)) = valores(i + 1)
        Next
        Return claves
    End Function

    <Fact>
    Public Sub DaDeAltaModificaYDevuelveLasClavesDelTitularReal()
        Dim info As New InfoParticipacionesTR()
        Assert.True(info.LlenarInfo(ClavesSoloDeclarante(), 2023))
        Dim mensajes As New List(Of String)
        Using frm As New frmAsistente(info, 2023, True)
            frm.Show()
            Application.DoEvents()
            Dim visor = Control(Of GViewer)(frm, "graphControl")
            Assert.Empty(visor.Graph.Nodes)

            ' Alta de la persona física y de la empresa por sus diálogos
            Using Atender(Function(f) TypeOf f Is frmPersonaFisica,
                          Sub(f)
                              Control(Of Control)(f, "txtApellidosNombre").Text = "GARCIA LOPEZ, JUAN"
                              Control(Of Control)(f, "txtDocumento").Text = "12345678Z"
                              Control(Of Control)(f, "dtpFechaNacimiento").Text = "01/02/1970"
                              Elegir(f, "txtPaisExpedicion", "ES") : Elegir(f, "txtTipoDocumento", "1")
                              Elegir(f, "txtNacionalidad", "ES") : Elegir(f, "txtResidencia", "ES")
                              Pulsar(f, "btnAceptar")
                          End Sub)
                ' Clicking opens frmPersonaFisica modally, so PerformClick only returns once the
                ' timer armed above has filled in the dialog and pressed Accept.
                Pulsar(frm, "btnAltaTR")
            End Using
            Using Atender(Function(f) TypeOf f Is frmEmpresa,
                          Sub(f)
                              Control(Of Control)(f, "txtDenominacion").Text = "HOLDING SL"
                              Control(Of Control)(f, "txtDocumento").Text = "B12345674"
                              Control(Of Control)(f, "txtDomicilioSocial").Text = "CALLE MAYOR 1"
                              Control(Of Control)(f, "txtDatosRegistralesLEI").Text = "MADRID T1 F1"
                              Elegir(f, "txtPaisExpedicion", "ES") : Elegir(f, "txtTipoDocumento", "2")
                              Elegir(f, "txtNacionalidad", "ES")
                              Pulsar(f, "btnAceptar")
                          End Sub)
                Pulsar(frm, "btnAltaEmp")
            End Using
            ' La rejilla de participantes muestra a cada uno
            Assert.Equal({"GARCIA LOPEZ, JUAN", "HOLDING SL", "DECLARANTE SA"},
                         Control(Of DataGridView)(frm, "tablaParticipantes").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Denominacion").Value)))

            ' Porcentajes directos: el 30% del capital y el 40% del voto de la declarante, el 70% de HOLDING,
            ' que tiene el 35% de la declarante
            SeleccionarParticipante(frm, "12345678Z")
            EditarParticipada(frm, "A58818501", 2, "30")
            EditarParticipada(frm, "A58818501", 3, "40")
            EditarParticipada(frm, "B12345674", 2, "70")
            ' Un porcentaje por encima de 100 se rechaza y no cambia la participación
            Using Responder(DialogResult.OK, mensajes)
                ' 150 is rejected with a message titled "Error". Answering OK closes it, and the
                ' assertion at 367 confirms the 70 stays.
                EditarParticipada(frm, "B12345674", 2, "150")
            End Using
            Assert.Equal({"Error"}, mensajes)
            SeleccionarParticipante(frm, "B12345674")
            ' The holding company must be selected as participant before its 35% stake in the
            ' declarant can be entered.
            EditarParticipada(frm, "A58818501", 2, "35")
            Dim persona = info.PersonasFisicas.Single()
            Assert.Equal(70.0, persona.Participadas.Single(Function(p) p.SociedadParticipada.Documento = "B12345674").CapitalPorcentajeParticipacionDirecta)
            ' Three nodes: the person, the holding company and the declarant.
            Assert.Equal(3, visor.Graph.Nodes.Count())

            ' Modificación de la persona
            SeleccionarParticipante(frm, "12345678Z")
            Using Atender(Function(f) TypeOf f Is frmPersonaFisica,
                          Sub(f)
                              Control(Of Control)(f, "txtApellidosNombre").Text = "GARCIA LOPEZ, JUANA"
                              Pulsar(f, "btnAceptar")
                          End Sub)
                ' The modify button opens the same dialog, pre-filled, and only the name is
                ' changed.
                Pulsar(frm, "btnModParticipante")
            End Using
            Assert.Equal("GARCIA LOPEZ, JUANA", persona.Denominacion)

            ' Aceptar ajusta el indirecto declarado al calculado (24,5 = 70% de 35%) y devuelve las claves
            mensajes.Clear()
            Using Responder(DialogResult.OK, mensajes)
                ' A declared indirect of 0 differs from the calculated 24.5, so Accept adjusts it,
                ' shows a message with that title, then closes with OK.
                Pulsar(frm, "btnAceptar")
            End Using
            Assert.Equal({"Ajuste de participaciones indirectas"}, mensajes)
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim claves = frm.ClavesTitularesReales
            Assert.Equal("GARCIA LOPEZ, JUANA", claves("8230001"))
            ' The keys use a dot and two decimals although the thread culture is es-ES. The 40%
            ' vote entered at column 3 comes out under 8230108.
            Assert.Equal({"30.00", "24.50", "40.00"}, {claves("8230008"), claves("8230009"), claves("8230108")})
            Assert.Equal({"12345678Z", "B12345674", "A58818501", "35.00"},
                         {claves("8231011"), claves("8231012"), claves("8231013"), claves("8231014")})
        End Using
    End Sub

    <Fact>
    Public Sub LaBajaQuitaEmpresaYPersonaYNoSeAceptaConErrores()
        Dim info As New InfoParticipacionesTR()
        ' Loading ClavesConTitular gives the person, the holding company and the declarant, so the
        ' graph starts with three nodes.
        Assert.True(info.LlenarInfo(ClavesConTitular(), 2023))
        Dim mensajes As New List(Of String)
        Using frm As New frmAsistente(info, 2023, False)
            frm.Show()
            Application.DoEvents()
            Dim visor = Control(Of GViewer)(frm, "graphControl")
            Assert.Equal(3, visor.Graph.Nodes.Count())

            ' La empresa participa en la cadena: se pide confirmación antes de quitarla
            SeleccionarParticipante(frm, "B12345674")
            ' Answering Yes confirms the removal. Only the holding company disappears, which
            ' leaves two nodes.
            Using Responder(DialogResult.Yes, mensajes)
                Pulsar(frm, "btnBajaParticipante")
            End Using
            Assert.Equal({"Confirmación"}, mensajes)
            Assert.DoesNotContain(info.Sociedades, Function(s) s.Documento = "B12345674")
            Assert.Equal(2, visor.Graph.Nodes.Count())

            ' El indirecto declarado (24,5) ya no es el calculado: Aceptar no cierra el asistente
            mensajes.Clear()
            Using Responder(DialogResult.OK, mensajes)
                Pulsar(frm, "btnAceptar")
            End Using
            Assert.Equal({"Errores Validación"}, mensajes)
            ' With validation errors the assistant stays open and ClavesTitularesReales stays
            ' Nothing.
            Assert.Null(frm.ClavesTitularesReales)
            ' y la rejilla de errores lo dice
            Assert.StartsWith("Error Indirecta sin TR.",
                              CStr(Control(Of DataGridView)(frm, "tablaErrores").Rows.Cast(Of DataGridViewRow).Single().Cells("ColError").Value))

            ' La persona se quita sin preguntar y el asistente devuelve las claves sin titulares
            SeleccionarParticipante(frm, "12345678Z")
            ' No responder is armed, so any message box here would block PerformClick and the test
            ' would never finish.
            Pulsar(frm, "btnBajaParticipante")
            Assert.Empty(info.PersonasFisicas)
            Assert.Empty(visor.Graph.Nodes)
            ' With no people left there is nothing to validate, so Accept closes with OK.
            Pulsar(frm, "btnAceptar")
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.False(frm.ClavesTitularesReales.ContainsKey("8230001"))
        End Using
    End Sub

    <Fact>
    Public Sub ModificarLaPersonaConservaLaFechaDeNacimientoConLaCulturaDeEEUU()
        Dim claves = ClavesConTitular()
        ' The day 25 is over 12, so reading the date as month/day under en-US could not give the
        ' same date.
        claves("8230005") = "25/03/1980"
        Dim info As New InfoParticipacionesTR()
        Assert.True(info.LlenarInfo(claves, 2023))
        Dim persona = info.PersonasFisicas.Single()
        Assert.Equal(New Date(1980, 3, 25), persona.FechaNacimiento.Value)
        ' Con el mes delante del día, la fecha se muestra y se vuelve a leer igual
        CultureInfo.CurrentCulture = New CultureInfo("en-US")
        Try
            Dim mostrada As String = Nothing
            Dim avisos As New List(Of String)
            Using frm As New frmAsistente(info, 2023, False)
                frm.Show()
                Application.DoEvents()
                SeleccionarParticipante(frm, "12345678Z")
                ' Un aviso de validación se anota y se cierra, y con él el diálogo de la persona
                Using Atender(Function(f) TypeOf f Is frmPersonaFisica,
                              Sub(f)
                                  ' The text is read while the dialog is open, before Accept can
                                  ' change or close it.
                                  mostrada = Control(Of Control)(f, "dtpFechaNacimiento").Text
                                  ' A nested timer catches any other form shown while accepting,
                                  ' such as a validation message. It records the title and cancels
                                  ' that form, so avisos stays empty only if no warning was
                                  ' raised.
                                  Using Atender(Function(a) Not TypeOf a Is frmPersonaFisica AndAlso Not TypeOf a Is frmAsistente,
                                                Sub(a)
                                                    avisos.Add(a.Text)
                                                    a.DialogResult = DialogResult.Cancel
                                                End Sub)
                                      Pulsar(f, "btnAceptar")
                                  End Using
                                  ' If Accept did not close the dialog, it is closed here so the
                                  ' outer modal call returns.
                                  If f.Visible Then f.Close()
                              End Sub)
                    Pulsar(frm, "btnModParticipante")
                End Using
            End Using
            Assert.Empty(avisos)
            Assert.Equal("25/03/1980", mostrada)
            Assert.Equal(Of Date?)(New Date(1980, 3, 25), persona.FechaNacimiento)
        Finally
            CultureInfo.CurrentCulture = New CultureInfo("es-ES")
        End Try
    End Sub

    <Fact>
    Public Sub LosErroresDeCargaImpidenContinuarYLosAvisosNo()
        Dim resultado As DialogResult
        ' With DejarContinuar False, Accept should be disabled and only Cancel can close the
        ' dialog, which ShowDialog then returns.
        Using frm As New frmErroresCarga() With {.ListaErrores = New List(Of String) From {"Falta el documento"}, .DejarContinuar = False}
            Dim aceptarActivo As Boolean = True
            ' The filter compares by reference, because the form under test is the one shown
            ' modally.
            Using Atender(Function(f) f Is frm,
                          Sub(f)
                              aceptarActivo = Control(Of Boton)(f, "btnAceptar").Enabled
                              Pulsar(f, "btnCancelar")
                          End Sub)
                resultado = frm.ShowDialog()
            End Using
            Assert.False(aceptarActivo)
            Assert.Equal(DialogResult.Cancel, resultado)
            Assert.Equal("Falta el documento", Control(Of DataGridView)(frm, "dgvErrores").Rows(0).Cells(0).Value)
        End Using
        Using frm As New frmErroresCarga() With {.ListaErrores = New List(Of String) From {"Porcentaje no válido"}, .DejarContinuar = True}
            ' With DejarContinuar True the Accept button works and the dialog returns OK.
            Using Atender(Function(f) f Is frm, Sub(f) Pulsar(f, "btnAceptar"))
                resultado = frm.ShowDialog()
            End Using
            Assert.Equal(DialogResult.OK, resultado)
        End Using
    End Sub
End Class
