Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Controles.TextBoxes
Imports Xunit

Public Class InicioTests

    ' Primer arranque: directorio de trabajo, cláusulas RGPD, CIF erróneo rechazado, empresa nueva con su
    ' código, fecha de cierre, fechas de los trimestres (un salto erróneo rechazado) y pantalla principal.
    Public Shared Sub Entrar(ByVal p As Programa, Optional ByVal alFinal As Action(Of Form) = Nothing)
        p.Paso("frmSeleccionDirectorioTrabajo", Sub(f)
                                                    Dim combo = Programa.Control(Of TextoComboBox)(f, "txtDirectorioBaseTrabajo")
                                                    combo.Items.Insert(0, Path.Combine(p.Carpeta, "trabajo"))
                                                    combo.SelectedIndex = 0
                                                    Programa.Pulsar(f, "btnAceptar")
                                                End Sub)
        p.Paso("frmClausulasRGPG", Sub(f) Programa.Pulsar(f, "btnAceptar"))
        p.Paso("frmLogin", Sub(f)
                               Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345675"
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        p.Mensaje("CIF introducido no es correcto", DialogResult.OK)
        p.Paso("frmLogin", Sub(f)
                               Programa.Control(Of Control)(f, "cmbCIF").Text = "B12345674"
                               Programa.Pulsar(f, "btnAceptar")
                           End Sub)
        p.Paso("frmCodigo", Sub(f)
                                Programa.Control(Of Control)(f, "txtCodigo").Text = "4321"
                                Programa.Control(Of Control)(f, "txtConfirmacion").Text = "1234"
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
        p.Mensaje("no coinciden", DialogResult.OK)
        p.Paso("frmCodigo", Sub(f)
                                Programa.Control(Of Control)(f, "txtConfirmacion").Text = "4321"
                                Programa.Pulsar(f, "btnAceptar")
                            End Sub)
        p.Paso("frmFechaCierre", Sub(f)
                                     Programa.Control(Of Control)(f, "txtFecha").Text = "31/12/2026"
                                     Programa.Pulsar(f, "btnAceptar")
                                 End Sub)
        p.Paso("frmFechasTrimestres", Sub(f)
                                          Assert.Equal("31/03/2026", Programa.Control(Of Control)(f, "txtFechaCierre1").Text)
                                          Assert.Equal("21/04/2026", Programa.Control(Of Control)(f, "lblFechaEntrega1").Text)
                                          Programa.Control(Of Control)(f, "txtFechaCierre2").Text = "15/03/2027"
                                          Programa.Pulsar(f, "btnActualizar")
                                      End Sub)
        p.Mensaje("trimestre 2")
        p.Paso("frmFechasTrimestres", Sub(f)
                                          Programa.Control(Of Control)(f, "txtFechaCierre2").Text = "30/06/2026"
                                          Programa.Pulsar(f, "btnActualizar")
                                          Programa.Pulsar(f, "btnAceptar")
                                      End Sub)
        p.Mensaje("miles de euros", DialogResult.OK)
        If alFinal IsNot Nothing Then p.Paso("frmPrincipal", alFinal)
    End Sub

    <Fact>
    Public Sub ArranqueEntradaYFechas()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Entrar(p, Sub(f) Programa.Pulsar(f, "btnSalir"))
            p.Mensaje("salir")
            p.Ejecutar(Sub() Application.Run(New frmInicial))

            Dim empresa = clsConfigurador.DameConfiguracion(enumTipoCuestionario.CBT).DATOS_EMPRESA.FindByCIF("B12345674")
            Assert.Equal("4321", empresa.CODIGO)
            Dim f1, f2, f3, f4 As Date
            clsConfigurador.DameFechasTrimestres("B12345674", f1, f2, f3, f4)
            Assert.Equal({#3/31/2026#, #6/30/2026#, #9/30/2026#, #12/31/2026#}, {f1, f2, f3, f4})
            Assert.True(Directory.Exists(Path.Combine(p.Carpeta, "trabajo")))
        End Using
    End Sub

End Class
