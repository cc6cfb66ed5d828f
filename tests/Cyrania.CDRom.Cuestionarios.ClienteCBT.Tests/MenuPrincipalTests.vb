Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

Public Class MenuPrincipalTests

    ' Fechas, Sugerencias (guardar y su PDF), Imprimir (correspondencia PGC) y Hoja de cálculo (CSV, con lo
    ' guardado en el primer trimestre y, tras pasar al segundo, en este).
    <Fact>
    Public Sub FechasSugerenciasImprimirYHojaDeCalculo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim csv = Path.Combine(p.Carpeta, "datos.csv")
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnFechas"))
            p.Paso("frmFechasTrimestres", Sub(f)
                                              Assert.Equal("30/06/2026", Programa.Control(Of Control)(f, "txtFechaCierre2").Text)
                                              Programa.Pulsar(f, "btnAceptar")
                                          End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSugerencias"))
            p.Paso("frmSugerencias", Sub(f)
                                         Programa.Control(Of Control)(f, "txtSugerencias").Text = "Más casillas"
                                         Programa.Pulsar(f, "btnAceptar")
                                     End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnSugerencias"))
            p.Paso("frmSugerencias", Sub(f)
                                         Assert.Equal("Más casillas", Programa.Control(Of Control)(f, "txtSugerencias").Text)
                                         Programa.Pulsar(f, "btnImprimir")
                                         Assert.True(p.Abierto(".PDF") OrElse p.Abierto(".pdf"))
                                         Programa.Pulsar(f, "btnCancelar")
                                     End Sub)
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnImprimir"))
            p.Paso("frmImprimir", Sub(f)
                                      ' Correspondencia con el PGC.
                                      For Each rb In {"rb1", "rb2", "rb3", "rb4"}
                                          CType(f.GetType().GetProperty(rb, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem).Checked = (rb = "rb4")
                                      Next
                                      Programa.Pulsar(f, "btnAceptar")
                                      Assert.True(p.Abierto("CBTPGC2008.pdf"))
                                  End Sub)
            For Each trimestre In {1, 2}
                Dim valor = If(trimestre = 1, "5", "-5")
                p.Paso("frmPrincipal", Sub(f)
                                           ' Como deja HacerEnvioBE tras enviar el primer trimestre.
                                           clsDatosGlobales.TrimestreMaximoEnvio = trimestre
                                           clsDatosGlobales.Trimestre = trimestre
                                           Programa.Pulsar(f, "btnCuestionario")
                                       End Sub)
                p.Paso("frmDepuracion", Sub(f)
                                            CuestionarioTests.Escribir(f, "C100", valor)
                                            Programa.Menu(f, "Guardar").PerformClick()
                                            f.Close()
                                        End Sub)
                p.Mensaje("antes de salir", DialogResult.OK)
                p.Paso("frmDepuracion", Sub(f) f.Close())
            Next
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnHojaCalculo"))
            p.Mensaje("hoja de cálculo (CSV)")
            p.Paso("frmHojaCalculo", Sub(f)
                                         Programa.Control(Of Control)(f, "txtFicheroDestino").Text = csv
                                         Programa.Pulsar(f, "btnAceptar")
                                     End Sub)
            p.Mensaje("generado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.EndsWith(";5.00;-5.00;;", File.ReadAllLines(csv).Single(Function(l) l.StartsWith("C100;")))
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("No ha generado el fichero de envío", DialogResult.No)
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Número del último trabajo de impresión de CUPS ("Nul-12 usuario ...").
    Private Shared Function UltimoTrabajo() As Integer
        Dim lp = Process.Start(New ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim lineas = lp.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        lp.WaitForExit()
        Return lineas.Select(Function(l) CInt(l.Split(" "c)(0).Split("-"c).Last())).DefaultIfEmpty(0).Max()
    End Function

    ' Imprimir: el cuestionario y el cuestionario en blanco van a la impresora (la nula de CUPS) tras el
    ' diálogo de impresión; el informe de verificación sale en PDF.
    <Fact>
    Public Sub ImprimirCuestionarioEnBlancoYVerificacion()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim trabajo = UltimoTrabajo()
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnImprimir"))
            For Each rb In {"rb1", "rb2", "rb3"}
                Dim opcion = rb
                p.Paso("frmImprimir", Sub(f)
                                          For Each r In {"rb1", "rb2", "rb3", "rb4"}
                                              CType(f.GetType().GetProperty(r, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem).Checked = (r = opcion)
                                          Next
                                          Programa.Pulsar(f, "btnAceptar")
                                      End Sub)
                If opcion <> "rb3" Then p.Paso("DialogForm", Sub(f) CType(f.AcceptButton, Button).PerformClick())
                p.Paso("frmPrincipal", Sub(f)
                                           If opcion <> "rb3" Then
                                               Programa.Pulsar(f, "btnImprimir")
                                           Else
                                               Assert.Equal(trabajo + 2, UltimoTrabajo())
                                               Assert.True(p.Abierto("informeRelaciones.PDF"))
                                               Programa.Pulsar(f, "btnSalir")
                                           End If
                                       End Sub)
            Next
            p.Mensaje("salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
