Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' UI tests for the CBA client's main screen. Each test sets a Spanish culture and scripts, on a
''' Programa, the forms and messages it expects in order, then starts the application from
''' frmInicial.
''' </summary>
Public Class PrincipalTests

    ' Sugerencias (guardar y volver a verlas) e Imprimir (sin la correspondencia PGC en el anual).
    <Fact>
    Public Sub SugerenciasEImprimir()
        ' The es-ES culture is set on the test thread before the program runs, so values are
        ' formatted and parsed with Spanish conventions throughout the test.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The action passed to Entrar presses btnSugerencias, which leads to the
            ' frmSugerencias step that follows.
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnSugerencias"))
            p.Paso("frmSugerencias", Sub(f)
                                         Programa.Control(Of Control)(f, "txtSugerencias").Text = "Más casillas"
                                         Programa.Pulsar(f, "btnAceptar")
                                     End Sub)
            ' Reopening the suggestions form checks that the text accepted on the first visit was
            ' kept. The second visit ends with Cancelar.
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSugerencias"))
            p.Paso("frmSugerencias", Sub(f)
                                         Assert.Equal("Más casillas", Programa.Control(Of Control)(f, "txtSugerencias").Text)
                                         Programa.Pulsar(f, "btnCancelar")
                                     End Sub)
            ' El cuestionario va a la impresora (su diálogo se cancela); el informe de verificación, a un PDF.
            For Each opcion In {"rb1", "rb3"}
                ' The loop value is copied into a local so the lambda registered for this pass
                ' keeps its own choice, because the lambda only runs once Ejecutar starts the
                ' program.
                Dim elegida = opcion
                p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnImprimir"))
                p.Paso("frmImprimir", Sub(f)
                                          For Each rb In {"rb1", "rb2", "rb3", "rb4"}
                                              ' The radio items are non-public properties of
                                              ' frmImprimir, so they are read by reflection.
                                              ' Exactly the chosen one of rb1 to rb3 ends up
                                              ' checked, and rb4 must be hidden.
                                              Dim item = CType(f.GetType().GetProperty(rb, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), TextoRadioButtonItem)
                                              If rb = "rb4" Then Assert.False(item.Visible)
                                              item.Checked = (rb = elegida)
                                          Next
                                          Programa.Pulsar(f, "btnAceptar")
                                      End Sub)
                ' Only the rb1 pass brings up a DialogForm, which is cancelled. The rb3 pass goes
                ' straight back to frmPrincipal, and the PDF it opens is checked in the final
                ' step.
                If elegida = "rb1" Then p.Paso("DialogForm", Sub(f) f.DialogResult = DialogResult.Cancel)
            Next
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.True(p.Abierto("informeRelaciones.PDF"))
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            ' The exit confirmation is matched by this fragment of its text.
            p.Mensaje("¿Desea salir")
            ' Ejecutar comes last: every Paso and Mensaje above is registered first, in the same
            ' order in which the program shows those forms and messages.
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Ctrl+F5, confirmado, abre frmCambios con la casilla "nombre" marcada.
    Private Shared Sub Cambio(ByVal p As Programa, ByVal nombre As String)
        ' OnKeyDown is protected, so Ctrl+F5 is delivered by invoking it through reflection on the
        ' main form rather than by pressing a real key.
        p.Paso("frmPrincipal", Sub(f) f.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Control Or Keys.F5)}))
        ' The confirmation of the guarded changes is matched by part of its text, and frmCambios
        ' opens after it.
        p.Mensaje("tipo de cuestionario, unidades")
        p.Paso("frmCambios", Sub(f)
                                 ' nombre is the name of the TextoCheckBox to tick, so one helper
                                 ' serves every kind of change.
                                 Programa.Control(Of TextoCheckBox)(f, nombre).Checked = CheckState.Checked
                                 Programa.Pulsar(f, "btnAceptar")
                             End Sub)
    End Sub

    ' Cambios tutelados del anual: importes entre mil y cuestionario normal a reducido.
    <Fact>
    Public Sub CambiosDeUnidadesYSubtipo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        ' 5000 is saved before the change of units so the division
                                        ' can be checked later: 5000 divided by a thousand gives
                                        ' the "5" expected at the end.
                                        CuestionarioTests.Escribir(f, "C100", "5000")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' Closing shows this message, answered with OK. frmDepuracion is still open
            ' afterwards, and the next step closes it.
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            Cambio(p, "chkCambioUnidades")
            ' The first message asks before dividing, and the second reports that the division
            ' worked; that one is answered with OK.
            p.Mensaje("dividir entre mil")
            p.Mensaje("dividido entre mil correctamente", DialogResult.OK)
            Cambio(p, "chkCambioTipoCuestionario")
            p.Mensaje("cambiar el cuestionario Normal por el cuestionario Reducido")
            p.Mensaje("cambiado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       ' The subtype is read back from the configuration for the
                                       ' test CIF, so the change is checked as stored, not only as
                                       ' shown on screen.
                                       Assert.Equal(enumSubTipoCuestionario.Reducido, clsConfigurador.DameSubTipoCuestionario(InicioTests.Cif))
                                       Programa.Pulsar(f, "btnCuestionario")
                                   End Sub)
            p.Paso("frmDepuracion", Sub(f)
                                        ' The window title then names the reduced subtype.
                                        Assert.Equal(InicioTests.Cif & " : CBA Reducido 2025", f.Text)
                                        ' The value that was typed as 5000 before the change of
                                        ' units is now stored as 5.
                                        Assert.Equal("5", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
                                        f.Close()
                                    End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            ' Answering No to the offer to generate the send file lets the program finish.
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
