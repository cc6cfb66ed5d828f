Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Utiles
Imports Xunit

Public Class ArranqueTests

    ' Selección: depósito nuevo con el asistente, tipo Normal u otro por su valor (un CIF erróneo rechazado).
    Public Shared Sub NuevoDeposito(ByVal g As Guion, Optional ByVal tipo As String = "0")
        g.Paso("frmSeleccion", Sub(f) Guion.Pulsar(f, "btnNuevo"))
        g.Paso("frmWizardCreacionDeposito", Sub(f) Guion.Pulsar(f, "btnSiguiente"))
        g.Paso("frmWizardCreacionDeposito", Sub(f)
                                                Guion.Control(Of Control)(f, "txtTipoFormulario").Text = tipo
                                                Guion.Pulsar(f, "btnSiguiente")
                                                Guion.Pulsar(f, "btnSiguiente")
                                                Guion.Control(Of Control)(f, "txtNombre").Text = "DEP1"
                                                ' B12345675 carries the wrong control digit. For
                                                ' B1234567, the even positions give 2+4+6=12, and
                                                ' the odd ones doubled, with their digits added,
                                                ' give 2+6+1+5=14. That makes 26, and 10−6=4. Hence
                                                ' the error message expected below and the retry
                                                ' with B12345674.
                                                Guion.Control(Of Control)(f, "txtCIF").Text = "B12345675"
                                                Guion.Control(Of Control)(f, "txtDescripcion").Text = "Cuentas"
                                                ' Taken from Constantes.EjercicioAplicacion so the
                                                ' test follows the application's year instead of a
                                                ' fixed one.
                                                Guion.Control(Of Control)(f, "txtEjercicio").Text = CStr(Constantes.EjercicioAplicacion)
                                                Guion.Pulsar(f, "btnSiguiente")
                                            End Sub)
        ' The invalid-CIF message is answered with OK between two steps on the same wizard form,
        ' which then gets the valid CIF and is finished.
        g.Mensaje("El CIF no es válido", DialogResult.OK)
        g.Paso("frmWizardCreacionDeposito", Sub(f)
                                                Guion.Control(Of Control)(f, "txtCIF").Text = "B12345674"
                                                Guion.Pulsar(f, "btnSiguiente")
                                                Guion.Pulsar(f, "btnFinalizar")
                                            End Sub)
    End Sub

    ' Primer arranque: privacidad aceptada, una versión nueva obligatoria cierra el programa; en el siguiente, una
    ' no obligatoria deja seguir: depósito nuevo con el asistente (un CIF erróneo rechazado) y salir.
    <Fact>
    Public Sub PrivacidadVersionNuevoDepositoYSalir()
        ' Privacy starts as not accepted, which is why the first step is frmPrivacidad. The
        ' assertion after Ejecutar checks that the acceptance was saved even though this run ends
        ' at the mandatory version.
        Using g As New Guion(privacidadAceptada:=False)
            ' The second field marks the version as mandatory. With 1, the form's title must
            ' contain "obligatoria" and closing it ends the run. The second run publishes 0 and
            ' goes on to the deposit.
            g.Publica("99.0.0.0|1|Cambios del año")
            g.Paso("frmPrivacidad", Sub(f)
                                        Guion.Control(Of RadioButton)(f, "RadAceptoPrivacidad").Checked = True
                                        Guion.Pulsar(f, "btnAceptar")
                                    End Sub)
            g.Paso("frmNuevaVersion", Sub(f)
                                          Assert.Contains("(99.0.0.0)", Guion.Control(Of Control)(f, "lblTexto1").Text)
                                          Assert.Contains("obligatoria", f.Text)
                                          Guion.Pulsar(f, "btnCerrar")
                                      End Sub)
            g.Ejecutar()
            Assert.True(CBool(Guion.Ajuste("AceptadaPrivacidad")))
        End Using

        Using g As New Guion()
            g.Publica("99.0.0.0|0")
            ' There is no frmPrivacidad step here, because the first run saved the acceptance, so
            ' this run opens with the non-mandatory version notice.
            g.Paso("frmNuevaVersion", Sub(f) Guion.Pulsar(f, "btnCerrar"))
            NuevoDeposito(g)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal("DEP1", Globales.DepositoActual.Nombre)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Ejecutar()
            ' The deposit is saved in a folder named after the txtNombre value, DEP1, under the
            ' batch work folder.
            Assert.True(File.Exists(Path.Combine(PathTrabajo.pathDirTrabajoBatch, "DEP1", "DEPOSITO.XML")))
        End Using
    End Sub

End Class
