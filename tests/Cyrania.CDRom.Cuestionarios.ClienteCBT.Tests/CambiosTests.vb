Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

''' <summary>
''' UI tests for the guarded changes of the CBT client: company code, CIF and working folder. Each
''' change is reached through Ctrl+F5 on the main screen and frmCambios.
''' </summary>
Public Class CambiosTests

    ' Ctrl+F5 en la pantalla principal, confirmado, abre frmCambios con la casilla "nombre" marcada.
    Private Shared Sub Cambio(ByVal p As Programa, ByVal nombre As String)
        ' OnKeyDown is protected, so the shortcut is delivered by invoking it through reflection
        ' on the main form.
        p.Paso("frmPrincipal", Sub(f) f.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Control Or Keys.F5)}))
        p.Mensaje("cambios de CIF, código o directorio de trabajo")
        p.Paso("frmCambios", Sub(f)
                                 ' The checkbox named by nombre selects which change frmCambios
                                 ' starts after Aceptar.
                                 Programa.Control(Of TextoCheckBox)(f, nombre).Checked = CheckState.Checked
                                 Programa.Pulsar(f, "btnAceptar")
                             End Sub)
    End Sub

    ' Cambios tutelados: código y CIF.
    <Fact>
    Public Sub CodigoYCif()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' No action is passed to Entrar here; the next step is the Ctrl+F5 on frmPrincipal
            ' inside Cambio.
            InicioTests.Entrar(p)
            Cambio(p, "chkCambioCodigo")
            p.Mensaje("cambiar el código del CIF B12345674")
            p.Paso("frmCambioCodigo", Sub(f)
                                          ' The new code is checked at the end against the record
                                          ' found under the new CIF, not the old one.
                                          Programa.Control(Of Control)(f, "txtCodigo").Text = "9876"
                                          Programa.Pulsar(f, "btnAceptar")
                                      End Sub)
            p.Mensaje("El código se ha cambiado correctamente", DialogResult.OK)
            Cambio(p, "chkCambioCIF")
            p.Mensaje("cambiar el CIF B12345674")
            p.Paso("frmCambioCIF", Sub(f)
                                       ' After this change the old CIF must be gone from the
                                       ' configuration, and the code set just before must have
                                       ' moved with the company to the new CIF.
                                       Programa.Control(Of Control)(f, "txtCIF").Text = "A58818501"
                                       Programa.Pulsar(f, "btnAceptar")
                                   End Sub)
            p.Mensaje("El CIF se ha cambiado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       ' The CBT configuration is read back after both changes, so
                                       ' the assertions check what was stored rather than what the
                                       ' forms display.
                                       Dim configuracion = clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT)
                                       Assert.Null(configuracion.DATOS_EMPRESA.FindByCIF("B12345674"))
                                       Assert.Equal("9876", configuracion.DATOS_EMPRESA.FindByCIF("A58818501").CODIGO)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial), 60)
        End Using
    End Sub

    ' Nueva empresa vuelve a la entrada (empresa conocida: sin código ni fecha de cierre); Ctrl+F5 cambia la
    ' carpeta de trabajo y vuelve a la entrada, ya sin empresas; salir desde ahí termina el programa.
    <Fact>
    Public Sub NuevaEmpresaYCarpetaDeTrabajo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The new working folder is a path under the test folder. After switching to it, the
            ' login combo lists no company.
            Dim otra = IO.Path.Combine(p.Carpeta, "trabajo2")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnNuevaEmpresa"))
            p.Paso("frmLogin", Sub(f)
                                   ' The CIF is typed into the combo's text to pick the company
                                   ' for the new entry.
                                   Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345674"
                                   Programa.Pulsar(f, "btnAceptar")
                               End Sub)
            p.Paso("frmFechasTrimestres", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            ' The message about thousands of euros is acknowledged with OK. Then the main screen
            ' receives the Ctrl+F5.
            p.Mensaje("miles de euros", DialogResult.OK)
            Cambio(p, "chkCambioDirectorioTrabajo")
            p.Paso("frmSeleccionDirectorioTrabajo", Sub(f)
                                                        Dim combo = Programa.Control(Of TextoComboBox)(f, "txtDirectorioBaseTrabajo")
                                                        ' The path is inserted at position 0 and selected,
                                                        ' so it is the chosen entry whatever the combo
                                                        ' already lists.
                                                        combo.Items.Insert(0, otra)
                                                        combo.SelectedIndex = 0
                                                        Programa.Pulsar(f, "btnAceptar")
                                                    End Sub)
            p.Mensaje("Se va a cambiar el directorio de trabajo")
            p.Mensaje("El directorio de trabajo se ha cambiado correctamente", DialogResult.OK)
            p.Paso("frmLogin", Sub(f)
                                   ' Zero CIFs in the login combo shows that the program now reads
                                   ' companies from the new folder.
                                   Assert.Equal(0, Programa.Control(Of TextoComboBox)(f, "cmbCIF").Items.Count)
                                   ' Cancelar at the login leads to the exit message, and
                                   ' answering it ends the run.
                                   Programa.Pulsar(f, "btnCancelar")
                               End Sub)
            p.Mensaje("salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial), 60)
            ' This runs after Ejecutar returns: the selected base folder for CBT must have been
            ' stored in the application configuration.
            Assert.Equal(otra, Cyrania.CDRom.Comunes.AccesoRecursos.ConfiguradorAppCuestionarios.DameDirectorioTrabajoBaseSeleccionado(enumTipoCuestionario.CBT))
        End Using
    End Sub

End Class
