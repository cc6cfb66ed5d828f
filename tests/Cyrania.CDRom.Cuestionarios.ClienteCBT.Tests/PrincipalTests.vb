Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Xunit

''' <summary>
''' Each test builds a Programa, queues the windows and messages it expects in the order they must
''' appear, and only then runs the message loop, because Ejecutar checks each modal window against
''' the head of that queue.
''' </summary>
Public Class PrincipalTests

    ' Cuestionario abre la ventana del cuestionario (026 frmDepuracion) con sus menús.
    <Fact>
    Public Sub Cuestionario()
        ' The culture is set before the program starts, so the forms it opens format and read
        ' values with Spanish conventions.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            InicioTests.Entrar(p, Sub(f)
                                      Programa.Pulsar(f, "btnCuestionario")
                                  End Sub)
            ' The first Close on the debugging window hands control back to frmPrincipal, which is
            ' the next queued window.
            p.Paso("frmDepuracion", Sub(f)
                                        Assert.NotNull(Programa.Control(Of Control)(f, "depuracion"))
                                        f.Close()
                                    End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSalir"))
            ' An empty text matches any message, since Contains with an empty string always
            ' succeeds, and the default Yes reply confirms the exit.
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Instancia única: con el programa en marcha (aquí, su My.Application en este proceso), un segundo arranque
    ' del programa se entrega al primero y termina; el primero avisa y se pone delante.
    <Fact>
    Public Sub SegundoArranqueVaAlPrimero()
        Using p As New Programa
            ' The application class is created by reflection with nonPublic set to True, because
            ' the test cannot reach its constructor directly, and its own Run is what hands a
            ' second start over to this instance.
            Dim app = CType(Activator.CreateInstance(Type.GetType("Cyrania.CDRom.Cuestionarios.ClienteCBT.My.MyApplication, Cyrania.CDRom.Cuestionarios.ClienteCBT"), True), ApplicationServices.WindowsFormsApplicationBase)
            p.Paso("frmSeleccionDirectorioTrabajo", Sub(f)
                                                        Dim segundo = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Cyrania.CDRom.Cuestionarios.ClienteCBT.exe") & """") With {.UseShellExecute = False})
                                                        ' The wait is capped at sixty seconds, and the
                                                        ' process is killed on timeout so a stuck second
                                                        ' instance cannot hang the step.
                                                        Dim termino = segundo.WaitForExit(60000)
                                                        If Not termino Then segundo.Kill()
                                                        Assert.True(termino)
                                                        Assert.Equal(0, segundo.ExitCode)
                                                    End Sub)
            ' This is the notice the first instance shows when a second start reaches it, answered
            ' with OK.
            p.Mensaje("La aplicación ya está en ejecución", DialogResult.OK)
            p.Paso("frmSeleccionDirectorioTrabajo", Sub(f) Programa.Pulsar(f, "btnCancelar"))
            p.Mensaje("¿Desea salir?")
            p.Ejecutar(Sub() app.Run({}))
        End Using
    End Sub

End Class
