Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

Public Class CopiaSeguridadTests

    ' Copia de seguridad desde el cuestionario: se genera, se cambia un dato y se restaura la copia.
    <Fact>
    Public Sub GenerarYRestaurar()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim copia = Path.Combine(p.Carpeta, "copia.zip")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        Programa.Menu(f, "Copias seguridad generar").PerformClick()
                                    End Sub)
            p.Paso("frmGeneracionCopiaSeguridad", Sub(f)
                                                      Programa.Control(Of Control)(f, "txtFicheroDestino").Text = copia
                                                      Programa.Pulsar(f, "btnAceptar")
                                                  End Sub)
            p.Mensaje("se ha generado correctamente", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.True(File.Exists(copia))
                                        CuestionarioTests.Escribir(f, "C100", "7")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        Programa.Menu(f, "Copias seguridad recuperar").PerformClick()
                                    End Sub)
            p.Paso("frmRecuperacionCopiaSeguridad", Sub(f)
                                                        Programa.Control(Of Control)(f, "txtFicheroOrigen").Text = copia
                                                        Programa.Pulsar(f, "btnAceptar")
                                                    End Sub)
            p.Mensaje("¿Desea sustituirlos?")
            p.Mensaje("se ha restaurado correctamente", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.Equal(5D, Decimal.Parse(clsCuestionario.DameValorClave(clsDatosGlobales.IdCuest, "C100"), CultureInfo.InvariantCulture))
                                        f.Close()
                                    End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial), 60)
        End Using
    End Sub

End Class
