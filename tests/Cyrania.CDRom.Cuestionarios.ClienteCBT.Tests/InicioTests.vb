Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

Public Class InicioTests

    ' Primer arranque: directorio de trabajo, cláusulas RGPD, CIF erróneo rechazado, empresa nueva con su
    ' código, fecha de cierre, fechas de los trimestres (un salto erróneo rechazado, uno corto preguntado) y
    ' pantalla principal.
    Public Shared Sub Entrar(ByVal p As Programa, Optional ByVal alFinal As Action(Of Form) = Nothing, Optional ByVal carpetaPropuesta As Boolean = False)
        p.Paso("frmSeleccionDirectorioTrabajo", Sub(f)
                                                    ' With carpetaPropuesta True, the folder the form
                                                    ' proposes is accepted unchanged; otherwise a
                                                    ' "trabajo" folder under the test's own folder is
                                                    ' put first and selected.
                                                    If Not carpetaPropuesta Then
                                                        Dim combo = Programa.Control(Of TextoComboBox)(f, "txtDirectorioBaseTrabajo")
                                                        combo.Items.Insert(0, Path.Combine(p.Carpeta, "trabajo"))
                                                        combo.SelectedIndex = 0
                                                    End If
                                                    Programa.Pulsar(f, "btnAceptar")
                                                End Sub)
        p.Paso("frmClausulasRGPG", Sub(f) Programa.Pulsar(f, "btnAceptar"))
        p.Paso("frmLogin", Sub(f)
                               ' This CIF is expected to fail validation; the one retried below
                               ' differs only in its last character and is accepted.
                               Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345675"
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        p.Mensaje("CIF introducido no es correcto", DialogResult.OK)
        p.Paso("frmLogin", Sub(f)
                               Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345674"
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        p.Paso("frmCodigo", Sub(f)
                                ' Code and confirmation differ on purpose, so the form reports
                                ' they do not match before the confirmation is corrected.
                                Programa.Control(Of Control)(f, "txtCodigo").Text = "4321"
                                Programa.Control(Of Control)(f, "txtConfirmacion").Text = "1234"
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
        p.Mensaje("no coinciden", DialogResult.OK)
        p.Paso("frmCodigo", Sub(f)
                                Programa.Control(Of Control)(f, "txtConfirmacion").Text = "4321"
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
        p.Paso("frmFechaCierre", Sub(f)
                                     Programa.Control(Of Control)(f, "txtFecha").Text = "31/12/2026"
                                     Programa.Pulsar(f, "btnAceptar")
                                 End Sub)
        p.Paso("frmFechasTrimestres", Sub(f)
                                          ' The first-quarter closing and its delivery label are
                                          ' derived from the year-end closing; the delivery label
                                          ' is 21 days after the closing.
                                          Assert.Equal("31/03/2026", Programa.Control(Of Control)(f, "txtFechaCierre1").Text)
                                          Assert.Equal("21/04/2026", Programa.Control(Of Control)(f, "lblFechaEntrega1").Text)
                                          ' A second-quarter closing in the following year is
                                          ' rejected with a message naming quarter 2.
                                          Programa.Control(Of Control)(f, "txtFechaCierre2").Text = "15/03/2027"
                                          Programa.Pulsar(f, "btnActualizar")
                                      End Sub)
        p.Mensaje("trimestre 2")
        ' Un trimestre de 76 días se pregunta: "No" deja cambiar la fecha.
        p.Paso("frmFechasTrimestres", Sub(f)
                                          ' This closing is 30 + 31 + 15 = 76 days after the first
                                          ' one, short enough for the form to ask. Answering No
                                          ' keeps the form open so the date can be changed.
                                          Programa.Control(Of Control)(f, "txtFechaCierre2").Text = "15/06/2026"
                                          Programa.Pulsar(f, "btnActualizar")
                                      End Sub)
        p.Mensaje("tiene 76 días respecto al trimestre anterior", DialogResult.No)
        p.Paso("frmFechasTrimestres", Sub(f)
                                          Programa.Control(Of Control)(f, "txtFechaCierre2").Text = "30/06/2026"
                                          ' Actualizar validates the corrected date before Aceptar
                                          ' closes the form.
                                          Programa.Pulsar(f, "btnActualizar")
                                          Programa.Pulsar(f, "btnAceptar")
                                      End Sub)
        p.Mensaje("miles de euros", DialogResult.OK)
        ' alFinal, when given, is the test's own action on the main form; without it no step is
        ' declared for the main form.
        If alFinal IsNot Nothing Then p.Paso("frmPrincipal", alFinal)
    End Sub

    <Fact>
    Public Sub ArranqueEntradaYFechas()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Entrar(p, Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            ' The company saved under the accepted CIF must carry the code entered in frmCodigo.
            Dim empresa = clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT).DATOS_EMPRESA.FindByCIF("B12345674")
            Assert.Equal("4321", empresa.CODIGO)
            Dim f1, f2, f3, f4 As Date
            clsConfigurador.DameFechasTrimestres("B12345674", f1, f2, f3, f4)
            ' The third and fourth quarters were never typed, so their values come from the
            ' year-end closing.
            Assert.Equal({#3/31/2026#, #6/30/2026#, #9/30/2026#, #12/31/2026#}, {f1, f2, f3, f4})
            Assert.True(Directory.Exists(Path.Combine(p.Carpeta, "trabajo")))
        End Using
    End Sub

    ' La carpeta de trabajo que se propone en el primer arranque sirve tal cual: con ella se entra y se abre
    ' el cuestionario. Está en los documentos del usuario: lo que hubiera allí se aparta durante la prueba.
    <Fact>
    Public Sub CarpetaDeTrabajoPropuesta()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Dim propuesta = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Emisor Ejemplo")
        ' The "N" format gives 32 hex digits with no dashes, so the set-aside name does not clash
        ' with an existing folder.
        Dim apartada = propuesta & "." & Guid.NewGuid().ToString("N")
        ' Any existing folder is moved aside so the test sees a first run with nothing there.
        If Directory.Exists(propuesta) Then Directory.Move(propuesta, apartada)
        Try
            Using p As New Programa
                Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"), True)
                p.Paso("frmDepuracion", Sub(f) f.Close())
                p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
                p.Mensaje("salir")
                p.Ejecutar(Sub() Application.Run(New frmInicial))
            End Using
            ' Entering creates a subfolder for the questionnaire type and year, and inside it one
            ' per CIF.
            Assert.True(Directory.Exists(Path.Combine(propuesta, "CBT_2026", "B12345674")))
        Finally
            ' Cleanup runs even if the test fails. It removes what the test created and then moves
            ' the user's folder back under its own name.
            If Directory.Exists(propuesta) Then Directory.Delete(propuesta, True)
            If Directory.Exists(apartada) Then Directory.Move(apartada, propuesta)
        End Try
    End Sub

End Class
