Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBA
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

''' <summary>
''' Drives the BE send by e-mail end to end: each Paso or Mensaje is registered in the order its
''' screen or message box appears, and Ejecutar then runs the application from frmInicial so that
''' the steps act on those screens. The send is tried once with no data, then a value is saved in
''' the questionnaire. The wizard then goes through the destination, send type and e-mail screens
''' before clsDatosGlobales.GeneradoEnvio is checked on the main screen.
''' </summary>
Public Class EnvioTests

    ' Envío BE del cuestionario anual por correo: sin datos guardados no hay envío; destino, ficheros
    ' generados y copiados, enlace mailto y oferta de copia de seguridad; al salir ya no se ofrece el envío.
    <Fact>
    Public Sub EnvioPorCorreo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' Created beforehand inside the program's folder, because the e-mail screen later
            ' requires every generated file to be an existing path under it.
            Dim destino = Path.Combine(p.Carpeta, "Envio")
            Directory.CreateDirectory(destino)
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnEnvioBE"))
            ' Before anything is saved, the message is only acknowledged and the main screen comes
            ' back.
            p.Mensaje("", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' Closing after saving raises this message. After OK the questionnaire form is still
            ' open, so it is closed a second time.
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnEnvioBE"))
            p.Paso("frmDestinoFicherosEnvioCBA", Sub(f)
                                                     Programa.Control(Of Control)(f, "txtDirectorioDestino").Text = destino
                                                     Programa.Pulsar(f, "btnSiguiente")
                                                 End Sub)
            p.Paso("frmSeleccionTipoEnvio", Sub(f)
                                                Programa.Control(Of RadioButton)(f, "rbCorreoElectronico").Checked = True
                                                Programa.Pulsar(f, "btnSiguiente")
                                            End Sub)
            p.Paso("frmEnvioCorreoElectronico", Sub(f)
                                                    Dim ficheros = Programa.Control(Of Control)(f, "txtFicheros").Text.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                                                    ' El cuestionario cifrado y sus adjuntos.
                                                    Assert.Equal({".ATT", ".DAT"}, ficheros.Select(Function(x) Path.GetExtension(x).ToUpper()).OrderBy(Function(x) x))
                                                    Assert.All(ficheros, Sub(x) Assert.True(File.Exists(x) AndAlso x.StartsWith(destino)))
                                                    Programa.Pulsar(f, "btnConstruirCorreo")
                                                    ' The destination is looked for escaped with
                                                    ' Uri.EscapeDataString and followed by a dot, so a
                                                    ' space in the folder name is expected as %20.
                                                    Assert.True(p.Abierto(Uri.EscapeDataString(destino) & "."))
                                                    Programa.Pulsar(f, "btnFinalizar")
                                                End Sub)
            p.Mensaje("¿Ha enviado los ficheros por correo electrónico?")
            p.Mensaje("copia de seguridad", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.True(clsDatosGlobales.GeneradoEnvio)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("¿Desea salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
