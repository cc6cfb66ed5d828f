Imports System.Globalization
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

Public Class ImporteTecleadoTests

    ' Un importe tecleado en la casilla de C100 (activo no corriente) se acepta, otro negativo tecleado encima con el
    ' signo primero lo sustituye, también uno con decimales que empieza por "-0" (un parcial que vale 0), y se guarda.
    <Fact>
    Public Sub ImporteTecleadoSeGuarda()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.D1, Keys.D0, Keys.D0, Keys.D0, Keys.Tab)
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.OemMinus, Keys.D1, Keys.D5, Keys.D0, Keys.D0, Keys.Tab)
            p.Paso("frmDepuracion", Sub(f) Assert.Equal("-1500", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100")))
            Teclado.Teclear(p, "frmDepuracion", "C100", Keys.OemMinus, Keys.D0, Keys.Oemcomma, Keys.D5, Keys.Tab)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.Equal("-0.5", clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"))
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        Assert.True(clsConfigurador.DatosGrabados(Cyrania.CDRom.Comunes.Utils.Enumeraciones.enumTipoCuestionario.CBA, InicioTests.Cif))
                                        f.Close()
                                    End Sub)
            p.Mensaje("se ha modificado después de la última depuración", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
