Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Xunit

Public Class MenuPrincipalTests

    ' Fechas, Sugerencias (guardar y su PDF), Imprimir (correspondencia PGC) y Hoja de cálculo (CSV).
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
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnHojaCalculo"))
            p.Mensaje("hoja de cálculo (CSV)")
            p.Paso("frmHojaCalculo", Sub(f)
                                         Programa.Control(Of Control)(f, "txtFicheroDestino").Text = csv
                                         Programa.Pulsar(f, "btnAceptar")
                                     End Sub)
            p.Mensaje("generado correctamente", DialogResult.OK)
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.True(File.Exists(csv))
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

End Class
