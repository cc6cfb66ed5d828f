Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Xunit

Public Class PrincipalTests

    ' Cuestionario abre la ventana del cuestionario (026 frmDepuracion) con sus menús.
    <Fact>
    Public Sub Cuestionario()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            InicioTests.Entrar(p, Sub(f)
                                      Programa.Pulsar(f, "btnCuestionario")
                                  End Sub)
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.NotNull(Programa.Control(Of Control)(f, "depuracion"))
                                        f.Close()
                                    End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
