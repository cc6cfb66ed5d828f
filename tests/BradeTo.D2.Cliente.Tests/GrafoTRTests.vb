Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Tests the TR wizard end to end: it adds one beneficial owner with 30% of the capital, checks the
''' key written on Aceptar, then has Ver grafo TR produce and open GrafoTR.pdf.
''' </summary>
Public Class GrafoTRTests

    ''' <summary>
    ''' Selects the combo item whose Codigo property, read late-bound with CallByName, matches the
    ''' code as text, rather than matching on the displayed text. First throws if no item matches,
    ''' and that exception fails the step.
    ''' </summary>
    Private Shared Sub Elegir(ByVal f As Form, ByVal combo As String, ByVal codigo As String)
        Dim cmb = Guion.Control(Of ComboBox)(f, combo)
        cmb.SelectedItem = cmb.Items.Cast(Of Object).First(Function(i) CallByName(i, "Codigo", CallType.Get).ToString() = codigo)
    End Sub

    ' Asistente TR: alta de un titular real con el 30% del capital, Aceptar escribe sus claves en el depósito (los
    ' metadatos de prueba sólo tienen la del nombre); Ver
    ' grafo TR guarda, genera GrafoTR.pdf y lo abre.
    <Fact>
    Public Sub AsistenteYGrafoTR()
        ' Disposing the Guion stops the version service and deletes the temporary folder, even
        ' when an assertion fails.
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       ' The company name is set in the open deposit before the
                                       ' wizard is launched.
                                       Globales.DepositoActual("C1020") = "EMPRESA DE PRUEBA SA"
                                       Guion.Menu(f, "Asistente TR").PerformClick()
                                   End Sub)
            g.Paso("frmAsistente", Sub(f) Guion.Pulsar(f, "btnAltaTR"))
            g.Paso("frmPersonaFisica", Sub(f)
                                           Guion.Control(Of Control)(f, "txtApellidosNombre").Text = "GARCIA LOPEZ, JUAN"
                                           Guion.Control(Of Control)(f, "txtDocumento").Text = "12345678Z"
                                           Guion.Control(Of Control)(f, "dtpFechaNacimiento").Text = "01/02/1970"
                                           ' The country, document type, nationality and residence
                                           ' values are picked by code, so the test does not
                                           ' depend on the descriptions shown in the combos.
                                           Elegir(f, "txtPaisExpedicion", "ES") : Elegir(f, "txtTipoDocumento", "1")
                                           Elegir(f, "txtNacionalidad", "ES") : Elegir(f, "txtResidencia", "ES")
                                           Guion.Pulsar(f, "btnAceptar")
                                       End Sub)
            g.Paso("frmAsistente", Sub(f)
                                       Dim grid = Guion.Control(Of DataGridView)(f, "tablaParticipadas")
                                       ' Cell 2 of the first row gets the 30. The value goes
                                       ' through BeginEdit, the editing control and EndEdit, so
                                       ' the grid commits it the way it commits typed input.
                                       grid.CurrentCell = grid.Rows(0).Cells(2)
                                       grid.BeginEdit(True)
                                       grid.EditingControl.Text = "30"
                                       grid.EndEdit()
                                       Guion.Pulsar(f, "btnAceptar")
                                   End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       ' The name entered in frmPersonaFisica must now be stored
                                       ' under key C8230001 of the deposit.
                                       Assert.Equal("GARCIA LOPEZ, JUAN", Globales.DepositoActual("C8230001"))
                                       Guion.Menu(f, "Ver Grafo TR").PerformClick()
                                   End Sub)
            ' Ver Grafo TR asks first to save the changes, and the message is answered with the
            ' default Yes. The PDF is then written and opened.
            g.Mensaje("Antes de continuar debe guardar los cambios")
            g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
            ' Exiting with No leaves the later changes unsaved, but the PDF already exists.
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(30)
            Dim pdf = Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "GrafoTR.pdf")
            ' The %PDF header is enough to show that a PDF was written.
            Assert.StartsWith("%PDF", File.ReadAllText(pdf))
            ' The xdg-open stub runs as a separate process, so there is a short wait before
            ' reading what it recorded.
            Threading.Thread.Sleep(500)
            ' Single also requires that exactly one document was opened.
            Assert.EndsWith("GrafoTR.pdf", g.Abiertos.Single())
        End Using
    End Sub

End Class
