Imports System.IO
Imports BradeTo.D2.Cliente
Imports BradeTo.D2.Comunes.DataSets
Imports Xunit

''' <summary>
''' Drives the creation assistant, the type change window and the main window for deposits whose
''' subtype is not Normal. The tests check that the chosen subtype reaches Globales.DepositoActual.
''' They also check that the memoria normalizada flag comes back after passing through a type that
''' clears it. The last test checks which guide file the instructions menu opens. Pinchar clicks an
''' option of the type selector through its protected mouse handler.
''' </summary>
Public Class SubtiposTests

    ' Pulsa con el ratón la opción (TextoRadioButtonItem) de la ruta.
    Private Shared Sub Pinchar(ByVal f As Control, ByVal ruta As String)
        ' Miembro resolves the dotted path to the option's RButton member, which is cast to
        ' Control so the protected method below can be invoked on it.
        Dim boton = CType(Guion.Miembro(f, ruta & ".RButton"), Control)
        ' OnMouseDown is protected on Control, so it is reached by reflection with a left button,
        ' one click, at point 5,5 and no wheel delta. This runs the control's own mouse-down
        ' handling without a real pointer.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(boton, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
    End Sub

    ' Depósito nuevo de un subtipo distinto de Normal y Consolidado (Abreviado): el asistente lo crea y la ventana
    ' principal lo abre con sus claves.
    <Fact>
    Public Sub DepositoNuevoAbreviado()
        Using g As New Guion()
            ' Type "1" gives the Abreviado subtype, as the next assertion confirms.
            ArranqueTests.NuevoDeposito(g, "1")
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal(SubtipoCuest.Subtipos.Abreviado, Globales.DepositoActual.SubTipo)
                                       ' Writing a key through the indexer and reading it back
                                       ' shows the opened deposit accepts keys under this subtype.
                                       Globales.DepositoActual("C1020") = "EMPRESA ABREVIADA SL"
                                       Assert.Equal("EMPRESA ABREVIADA SL", Globales.DepositoActual("C1020"))
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            ' Answering No leaves the key written above unsaved.
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
        End Using
    End Sub

    ' Depósito nuevo: con la memoria normalizada marcada se elige Normal (que la desmarca), se sigue, se vuelve y se
    ' elige Abreviado: la memoria normalizada vuelve marcada y el depósito la lleva.
    <Fact>
    Public Sub MemoriaNormalizadaTrasVolverDeNormal()
        Using g As New Guion()
            g.Paso("frmSeleccion", Sub(f) Guion.Pulsar(f, "btnNuevo"))
            g.Paso("frmWizardCreacionDeposito", Sub(f)
                                                    Guion.Pulsar(f, "btnSiguiente")
                                                    ' Type "0" is Normal. Going forward with it and then
                                                    ' back is what clears the memoria normalizada flag,
                                                    ' before "1" picks Abreviado.
                                                    Guion.Control(Of Control)(f, "txtTipoFormulario").Text = "0"
                                                    Guion.Pulsar(f, "btnSiguiente")
                                                    Guion.Pulsar(f, "btnAnterior")
                                                    Guion.Control(Of Control)(f, "txtTipoFormulario").Text = "1"
                                                    Guion.Pulsar(f, "btnSiguiente")
                                                    Guion.Pulsar(f, "btnSiguiente")
                                                    Guion.Control(Of Control)(f, "txtNombre").Text = "DEP1"
                                                    Guion.Control(Of Control)(f, "txtCIF").Text = "B12345674"
                                                    Guion.Control(Of Control)(f, "txtDescripcion").Text = "Cuentas"
                                                    ' The exercise is taken from the application's
                                                    ' constant, so the assistant accepts it.
                                                    Guion.Control(Of Control)(f, "txtEjercicio").Text = CStr(BradeTo.D2.Utiles.Constantes.EjercicioAplicacion)
                                                    Guion.Pulsar(f, "btnSiguiente")
                                                    Guion.Pulsar(f, "btnFinalizar")
                                                End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal(SubtipoCuest.Subtipos.Abreviado, Globales.DepositoActual.SubTipo)
                                       Assert.True(Globales.DepositoActual.MemoriaNormalizada)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Ejecutar(60)
        End Using
    End Sub

    ' Cambio de tipo de un Abreviado con memoria normalizada: elegido Emprendedor (que la desmarca) y luego PYMES, la
    ' memoria normalizada vuelve marcada y el depósito nuevo la lleva.
    <Fact>
    Public Sub CambioDeTipoPasandoPorEmprendedor()
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g, "1")
            g.Paso("frmPrincipal", Sub(f)
                                       ' Precondition: the new Abreviado deposit starts with the
                                       ' flag set. The final check therefore shows the flag
                                       ' returned, not that it never changed.
                                       Assert.True(Globales.DepositoActual.MemoriaNormalizada)
                                       Guion.Menu(f, "Cambiar el tipo del formulario...").PerformClick()
                                   End Sub)
            g.Paso("FrmCambioTipo", Sub(f)
                                        Guion.Pulsar(f, "btnSiguiente")
                                        ' Emprendedor is clicked first and PYMES second. PYMES is
                                        ' the option left selected, as the later subtype assertion
                                        ' expects.
                                        Pinchar(f, "UsrSeleccionTipoDeposito1.txtEmprendedor")
                                        Pinchar(f, "UsrSeleccionTipoDeposito1.txtPYMES")
                                        Guion.Pulsar(f, "btnSiguiente")
                                        Guion.Pulsar(f, "btnSiguiente")
                                        Guion.Pulsar(f, "btnFinalizar")
                                    End Sub)
            g.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal(SubtipoCuest.Subtipos.PYMES, Globales.DepositoActual.SubTipo)
                                       Assert.True(Globales.DepositoActual.MemoriaNormalizada)
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            ' No discards the type change on disk; the assertions above already ran on the
            ' in-memory deposit.
            g.Mensaje("¿Desea guardar los cambios?", DialogResult.No)
            g.Ejecutar(60)
        End Using
    End Sub

    ' Instrucciones de cumplimentación de un depósito nuevo de cada subtipo que tiene guía propia: se abre su guía.
    <Theory, InlineData("1", "Abreviado"), InlineData("2", "Pymes"), InlineData("4", "Consolidado"), InlineData("5", "ConsolidadoESEF")>
    Public Sub InstruccionesDelSubtipo(ByVal tipo As String, ByVal guia As String)
        Using g As New Guion()
            ArranqueTests.NuevoDeposito(g, tipo)
            g.Paso("frmPrincipal", Sub(f)
                                       Guion.Menu(f, "Instrucciones de cumplimentación").PerformClick()
                                       Guion.Menu(f, "Salir").PerformClick()
                                   End Sub)
            g.Ejecutar(60)
            ' The script has ended, and one second passes before g.Abiertos is read.
            Threading.Thread.Sleep(1000)
            ' Single requires exactly one opened file. Its name comes from the theory data: tipo
            ' "2" must open Cumplimentacion_Pymes.pdf.
            Assert.Equal("Cumplimentacion_" & guia & ".pdf", Path.GetFileName(g.Abiertos.Single()))
            Assert.True(File.Exists(g.Abiertos.Single()))
        End Using
    End Sub

End Class
