Imports System.IO
Imports BradeTo.D2.Cliente
Imports Xunit

Public Class PresentacionTests

    ' Presentación telemática: tras generar la huella, el asistente de presentación copia el paquete a la carpeta
    ' Envio y lo presenta por RalvaRia (certificado de prueba instalado con certmgr) al sustituto del servicio; el
    ' resultado queda en ENVIO.XML e "Información último envío" lo muestra y abre el acuse.
    <Fact>
    Public Sub PresentacionTelematica()
        ' The service listens on port 8070 with one subscriber whose NIF matches the certificate's
        ' SERIALNUMBER. It is stopped in the Finally block.
        Dim servicio As New ServicioPresentacion.Servicio(8070, New ServicioPresentacion.Abonado("00000000T", "Ana", "Ruiz", ""))
        servicio.Iniciar()
        ' Certificado autofirmado instalado con certmgr, como lo instala un usuario.
        Dim certificado As New CertificadoInstalado("CN=Firmante de Prueba, SERIALNUMBER=00000000T")
        ' Los puestos que presentan trabajan en es-ES (RalvaRia lee así sus fechas).
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' The current culture is saved first and restored in the Finally block, so later tests
        ' keep their culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        ' Finally stops the service and removes the certificate even when the script or an
        ' assertion fails.
        Try
            Using g As New Guion()
                EnvioTests.GenerarHuella(g)
                g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
                g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Presentación depósito digital...").PerformClick())
                g.Paso("FrmGeneracionEnvio", Sub(f)
                                                 ' These radio buttons are not reachable through
                                                 ' Controls.Find, so they are set by member path.
                                                 CType(Guion.Miembro(f, "UsrInfoInicial1.rbInfo1"), RadioButton).Checked = True
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 CType(Guion.Miembro(f, "UsrInfoInicialBis1.rbInfo2"), RadioButton).Checked = True
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 ' The last two Siguiente presses reach the final
                                                 ' page, where btnAnterior starts the submission.
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 ' En la pantalla final, Anterior es "Presentación Telemática".
                                                 Guion.Pulsar(f, "btnAnterior")
                                             End Sub)
                g.Paso("frmSeleccionCertificados", Sub(f)
                                                       For Each nombre In {"cboCertificadoFicheros", "cboCertificadoMensaje"}
                                                           Dim combo = Guion.Control(Of ComboBox)(f, nombre)
                                                           ' The certificate is chosen by its displayed text,
                                                           ' and the same one is used for files and for the
                                                           ' message. First throws if it is not listed.
                                                           combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) combo.GetItemText(combo.Items(i)) = "Firmante de Prueba")
                                                       Next
                                                       Guion.Pulsar(f, "btnAceptar")
                                                   End Sub)
                g.Paso("frmConfirmarEnvio", Sub(f)
                                                Guion.Control(Of Control)(f, "txtPresentanteCorreoElectronico").Text = "abonado@prueba.es"
                                                ' Retention is chosen by value, not by the text
                                                ' shown in the combo.
                                                Guion.Control(Of ComboBox)(f, "cboSolicitaRetencion").SelectedValue = "N"
                                                Guion.Pulsar(f, "btnAceptar")
                                            End Sub)
                g.Mensaje("Depósito de cuentas correctamente enviado", DialogResult.OK)
                g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
                g.Paso("frmPrincipal", Sub(f)
                                           ' The send result must be recorded in the open deposit
                                           ' before the information window is opened.
                                           Assert.True(Globales.DepositoActual.InfoEnvio.Enviado)
                                           Guion.Menu(f, "Información último envío").PerformClick()
                                       End Sub)
                g.Paso("frmInfoEnvio", Sub(f)
                                           Assert.Contains("correctamente enviado", Guion.Control(Of Control)(f, "txtMensaje").Text)
                                           ' The acknowledgment PDF is opened through the xdg-open
                                           ' stub.
                                           Guion.Pulsar(f, "btnPDFAcuse")
                                           Guion.Pulsar(f, "btnFinalizar")
                                       End Sub)
                g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
                g.Ejecutar(60)
                ' Waits so the stub process can finish writing abiertos.txt.
                Threading.Thread.Sleep(500)
                ' Exactly one submission must reach the service.
                Dim envio = Assert.Single(servicio.Envios)
                ' The submission carries registry code 28001.
                Assert.Equal("28001", envio("codigoRegistro"))
                ' The only opened file must be the entry acknowledgment.
                Assert.EndsWith("_Acuse_Entrada.Pdf", g.Abiertos.Single())
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
            servicio.Detener()
            certificado.Dispose()
        End Try
    End Sub

End Class
