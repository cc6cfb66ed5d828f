Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports BradeTo.D2.Cliente
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Security
Imports Xunit

Public Class PresentacionTests

    ' Presentación telemática: tras generar la huella, el asistente de presentación copia el paquete a la carpeta
    ' Envio y lo presenta por RalvaRia (certificado de prueba del almacén de Mono) al sustituto del servicio; el
    ' resultado queda en ENVIO.XML e "Información último envío" lo muestra y abre el acuse.
    <Fact>
    Public Sub PresentacionTelematica()
        ' Certificado autofirmado con su clave en CurrentUser\MY (la clave, en el contenedor que Mono le asocia).
        Dim almacen As New X509Store("MY", StoreLocation.CurrentUser)
        almacen.Open(OpenFlags.ReadWrite)
        Dim certificado As X509Certificate2 = Nothing, contenedor As CspParameters = Nothing
        ' Con MONO_IOMAP=all, Mono no halla a veces la clave de un certificado del almacén: se hace otro.
        Do
            If certificado IsNot Nothing Then almacen.Remove(certificado)
            Dim generador As New RsaKeyPairGenerator()
            generador.Init(New KeyGenerationParameters(New SecureRandom(), 2048))
            Dim claves = generador.GenerateKeyPair()
            Dim cg As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
            Dim dn As New Org.BouncyCastle.Asn1.X509.X509Name("CN=Firmante de Prueba, SERIALNUMBER=00000000T")
            cg.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.ValueOf(Date.UtcNow.Ticks))
            cg.SetIssuerDN(dn) : cg.SetSubjectDN(dn) : cg.SetPublicKey(claves.Public)
            cg.SetNotBefore(Date.UtcNow.AddDays(-1)) : cg.SetNotAfter(Date.UtcNow.AddDays(30))
            Dim cert = cg.Generate(New Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WithRSA", claves.Private))
            certificado = New X509Certificate2(cert.GetEncoded())
            contenedor = New CspParameters() With {.KeyContainerName = Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(DigestUtilities.CalculateDigest("SHA256", cert.GetTbsCertificate())).ToUpperInvariant()}
            Using rsa As New RSACryptoServiceProvider(contenedor)
                rsa.ImportParameters(DotNetUtilities.ToRSAParameters(CType(claves.Private, Org.BouncyCastle.Crypto.Parameters.RsaPrivateCrtKeyParameters)))
                rsa.PersistKeyInCsp = True
            End Using
            almacen.Add(certificado)
        Loop Until ConClave(certificado)
        Dim servicio As New ServicioPresentacion.Servicio(8070, New ServicioPresentacion.Abonado("00000000T", "Ana", "Ruiz", ""))
        servicio.Iniciar()
        ' Los puestos que presentan trabajan en es-ES (RalvaRia lee así sus fechas).
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Try
            Using g As New Guion()
                EnvioTests.GenerarHuella(g)
                g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
                g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Presentación depósito digital...").PerformClick())
                g.Paso("FrmGeneracionEnvio", Sub(f)
                                                 CType(Guion.Miembro(f, "UsrInfoInicial1.rbInfo1"), RadioButton).Checked = True
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 CType(Guion.Miembro(f, "UsrInfoInicialBis1.rbInfo2"), RadioButton).Checked = True
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 Guion.Pulsar(f, "btnSiguiente")
                                                 ' En la pantalla final, Anterior es "Presentación Telemática".
                                                 Guion.Pulsar(f, "btnAnterior")
                                             End Sub)
                g.Paso("frmSeleccionCertificados", Sub(f)
                                                       For Each nombre In {"cboCertificadoFicheros", "cboCertificadoMensaje"}
                                                           Dim combo = Guion.Control(Of ComboBox)(f, nombre)
                                                           combo.SelectedIndex = Enumerable.Range(0, combo.Items.Count).First(Function(i) combo.GetItemText(combo.Items(i)) = "Firmante de Prueba")
                                                       Next
                                                       Guion.Pulsar(f, "btnAceptar")
                                                   End Sub)
                g.Paso("frmConfirmarEnvio", Sub(f)
                                                Guion.Control(Of Control)(f, "txtPresentanteCorreoElectronico").Text = "abonado@prueba.es"
                                                Guion.Control(Of ComboBox)(f, "cboSolicitaRetencion").SelectedValue = "N"
                                                Guion.Pulsar(f, "btnAceptar")
                                            End Sub)
                g.Mensaje("Depósito de cuentas correctamente enviado", DialogResult.OK)
                g.Paso("FrmGeneracionEnvio", Sub(f) Guion.Pulsar(f, "btnFinalizar"))
                g.Paso("frmPrincipal", Sub(f)
                                           Assert.True(Globales.DepositoActual.InfoEnvio.Enviado)
                                           Guion.Menu(f, "Información último envío").PerformClick()
                                       End Sub)
                g.Paso("frmInfoEnvio", Sub(f)
                                           Assert.Contains("correctamente enviado", Guion.Control(Of Control)(f, "txtMensaje").Text)
                                           Guion.Pulsar(f, "btnPDFAcuse")
                                           Guion.Pulsar(f, "btnFinalizar")
                                       End Sub)
                g.Paso("frmPrincipal", Sub(f) Guion.Menu(f, "Salir").PerformClick())
                g.Ejecutar(60)
                Threading.Thread.Sleep(500)
                Dim envio = Assert.Single(servicio.Envios)
                Assert.Equal("28001", envio("codigoRegistro"))
                Assert.EndsWith("_Acuse_Entrada.Pdf", g.Abiertos.Single())
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
            servicio.Detener()
            almacen.Remove(certificado)
            almacen.Close()
            Using rsa As New RSACryptoServiceProvider(contenedor)
                rsa.PersistKeyInCsp = False
            End Using
        End Try
    End Sub

    ' Si quien abre de nuevo el almacén halla la clave del certificado.
    Private Shared Function ConClave(ByVal c As X509Certificate2) As Boolean
        Dim almacen As New X509Store("MY", StoreLocation.CurrentUser)
        almacen.Open(OpenFlags.ReadOnly)
        Return almacen.Certificates.Find(X509FindType.FindByThumbprint, c.Thumbprint, False)(0).HasPrivateKey
    End Function

End Class
