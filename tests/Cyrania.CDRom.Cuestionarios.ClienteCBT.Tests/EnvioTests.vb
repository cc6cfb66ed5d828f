Imports System.Globalization
Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports Cyrania.CDRom.Cuestionarios.ClienteCBT
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Xunit

''' <summary>
''' UI tests for sending the CBT questionnaire by e-mail and by web. It also holds helpers that
''' install and remove a self-signed certificate in the current user's personal store through
''' certmgr.
''' </summary>
Public Class EnvioTests

    ' Envío BE por correo: destino y trimestre, ficheros generados y copiados, enlace mailto, oferta de copia
    ' de seguridad y paso al trimestre siguiente.
    <Fact>
    Public Sub EnvioPorCorreo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            ' The destination folder for the generated send files is created up front inside the
            ' test folder.
            Dim destino = Path.Combine(p.Carpeta, "envio")
            Directory.CreateDirectory(destino)
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        ' A value is saved first so that there is data for the
                                        ' quarter being sent.
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            ' Closing shows this message, answered with OK. frmDepuracion stays open, and the next
            ' step closes it.
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f) Programa.Pulsar(f, "btnEnvioBE"))
            p.Paso("frmDestinoFicherosEnvioCBT", Sub(f)
                                                     ' The destination is typed straight into the text
                                                     ' box instead of going through a folder dialog.
                                                     Programa.Control(Of Control)(f, "txtDirectorioDestino").Text = destino
                                                     Programa.Pulsar(f, "btnSiguiente")
                                                 End Sub)
            p.Paso("frmSeleccionTipoEnvio", Sub(f)
                                                Programa.Control(Of RadioButton)(f, "rbCorreoElectronico").Checked = True
                                                Programa.Pulsar(f, "btnSiguiente")
                                            End Sub)
            p.Paso("frmEnvioCorreoElectronico", Sub(f)
                                                    ' The file list holds one path per line. Empty
                                                    ' entries are dropped so that a trailing newline
                                                    ' does not count as a file.
                                                    Dim ficheros = Programa.Control(Of Control)(f, "txtFicheros").Text.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                                                    Assert.Single(ficheros)
                                                    ' There must be exactly one file, and it must exist
                                                    ' inside destino.
                                                    Assert.True(File.Exists(ficheros(0)) AndAlso ficheros(0).StartsWith(destino))
                                                    Programa.Pulsar(f, "btnConstruirCorreo")
                                                    ' Building the mail opens a link whose text contains
                                                    ' the destination path, escaped as in a URI,
                                                    ' followed by a period.
                                                    Assert.True(p.Abierto(Uri.EscapeDataString(destino) & "."))
                                                    Programa.Pulsar(f, "btnFinalizar")
                                                End Sub)
            p.Mensaje("¿Ha enviado los ficheros por correo electrónico?")
            ' The offer of a backup is declined.
            p.Mensaje("copia de seguridad", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f)
                                       ' The completed send raises the maximum quarter to 2.
                                       Assert.Equal(2, clsDatosGlobales.TrimestreMaximoEnvio)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Envío del cuarto trimestre cuando es el máximo: el máximo pasa a 5, pero el trimestre de trabajo se
    ' queda en el 4, el último que hay.
    <Fact>
    Public Sub EnvioDelCuartoTrimestre()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Using p As New Programa
            Dim destino = Path.Combine(p.Carpeta, "envio")
            Directory.CreateDirectory(destino)
            InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
            p.Paso("frmDepuracion", Sub(f)
                                        CuestionarioTests.Escribir(f, "C100", "5")
                                        Programa.Menu(f, "Guardar").PerformClick()
                                        f.Close()
                                    End Sub)
            p.Mensaje("antes de salir", DialogResult.OK)
            p.Paso("frmDepuracion", Sub(f) f.Close())
            p.Paso("frmPrincipal", Sub(f)
                                       ' Como queda tras enviar el tercer trimestre.
                                       clsDatosGlobales.TrimestreMaximoEnvio = 4
                                       clsDatosGlobales.Trimestre = 4
                                       Programa.Pulsar(f, "btnEnvioBE")
                                   End Sub)
            p.Paso("frmDestinoFicherosEnvioCBT", Sub(f)
                                                     Programa.Control(Of Control)(f, "txtDirectorioDestino").Text = destino
                                                     Programa.Pulsar(f, "btnSiguiente")
                                                 End Sub)
            ' Quarter 4 was set only after the data was saved, so it holds no data and this form
            ' appears; Aceptar continues the wizard.
            p.Paso("frmTrimestreSinDatos", Sub(f) Programa.Pulsar(f, "btnAceptar"))
            p.Paso("frmSeleccionTipoEnvio", Sub(f)
                                                Programa.Control(Of RadioButton)(f, "rbCorreoElectronico").Checked = True
                                                Programa.Pulsar(f, "btnSiguiente")
                                            End Sub)
            p.Paso("frmEnvioCorreoElectronico", Sub(f)
                                                    Programa.Pulsar(f, "btnConstruirCorreo")
                                                    Programa.Pulsar(f, "btnFinalizar")
                                                End Sub)
            p.Mensaje("¿Ha enviado los ficheros por correo electrónico?")
            p.Mensaje("copia de seguridad", DialogResult.No)
            p.Paso("frmPrincipal", Sub(f)
                                       Assert.Equal(5, clsDatosGlobales.TrimestreMaximoEnvio)
                                       Assert.Equal(4, clsDatosGlobales.Trimestre)
                                       Programa.Pulsar(f, "btnSalir")
                                   End Sub)
            p.Mensaje("")
            p.Ejecutar(Sub() Application.Run(New frmInicial))
        End Using
    End Sub

    ' Certificado autofirmado con su clave, instalado como lo hace un usuario: certmgr lo añade al almacén
    ' personal (My) y guarda su clave. Devuelve el resumen con que certmgr lo nombra, que es también el
    ' contenedor de su clave.
    Private Shared Function Instalar(ByVal nombre As String, ByVal carpeta As String) As String
        ' BouncyCastle builds a fresh 2048-bit RSA key pair for each install.
        Dim generador As New Org.BouncyCastle.Crypto.Generators.RsaKeyPairGenerator()
        generador.Init(New Org.BouncyCastle.Crypto.KeyGenerationParameters(New Org.BouncyCastle.Security.SecureRandom(), 2048))
        Dim claves = generador.GenerateKeyPair()
        Dim cg As New Org.BouncyCastle.X509.X509V3CertificateGenerator()
        Dim dn As New Org.BouncyCastle.Asn1.X509.X509Name("CN=" & nombre)
        ' The serial comes from the current tick count, so repeated installs get different
        ' serials.
        cg.SetSerialNumber(Org.BouncyCastle.Math.BigInteger.ValueOf(Date.UtcNow.Ticks))
        ' Issuer and subject are the same name, which makes the certificate self-signed with the
        ' key of the same pair.
        cg.SetIssuerDN(dn) : cg.SetSubjectDN(dn) : cg.SetPublicKey(claves.Public)
        ' The certificate is valid from a day ago to thirty days ahead, so it is already valid
        ' when the test uses it.
        cg.SetNotBefore(Date.UtcNow.AddDays(-1)) : cg.SetNotAfter(Date.UtcNow.AddDays(30))
        Dim cert = cg.Generate(New Org.BouncyCastle.Crypto.Operators.Asn1SignatureFactory("SHA256WithRSA", claves.Private))
        Dim cer = Path.Combine(carpeta, "firmante.cer")
        Dim pfx = Path.Combine(carpeta, "firmante.pfx")
        ' The DER-encoded certificate is the file that certmgr -add takes.
        File.WriteAllBytes(cer, cert.GetEncoded())
        Dim almacen = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().SetUseDerEncoding(True).Build()
        ' The PKCS#12 file holds the private key with a one-certificate chain under the alias
        ' firmante, for certmgr -importKey.
        almacen.SetKeyEntry("firmante", New Org.BouncyCastle.Pkcs.AsymmetricKeyEntry(claves.Private), {New Org.BouncyCastle.Pkcs.X509CertificateEntry(cert)})
        Using fichero = File.Create(pfx)
            ' The password given here is the same one passed to certmgr with -p below.
            almacen.Save(fichero, "clave".ToCharArray(), New Org.BouncyCastle.Security.SecureRandom())
        End Using
        ' Each certmgr call is checked by a fragment of its output, so a failed install stops the
        ' test here.
        Assert.Contains("added to store My", Certmgr("-add -c My """ & cer & """"))
        Assert.Contains("imported", Certmgr("-importKey -c -p clave My """ & pfx & """"))
        ' The returned name is the uppercase hex of the SHA-256 of the certificate's TBS part.
        ' ConClave computes the same value to find the certificate in the store.
        Return Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(Org.BouncyCastle.Security.DigestUtilities.CalculateDigest("SHA256", cert.GetTbsCertificate())).ToUpperInvariant()
    End Function

    ' Desde la consola del usuario, sin MONO_IOMAP: con él, Mono confunde el almacén My con el MY.
    Private Shared Function Certmgr(ByVal argumentos As String) As String
        ' Output is redirected so the test can read it, and UseShellExecute must be False for that
        ' to work.
        Dim inicio As New ProcessStartInfo("certmgr", argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        inicio.EnvironmentVariables.Remove("MONO_IOMAP")
        Dim proceso = Process.Start(inicio)
        ' The output is read to the end before WaitForExit, so a full pipe cannot block certmgr
        ' while the test waits for it.
        Dim salida = proceso.StandardOutput.ReadToEnd()
        proceso.WaitForExit()
        Return salida
    End Function

    ' Quita del almacén personal el certificado y su clave.
    Private Shared Sub Desinstalar(ByVal resumen As String)
        ' The certificate is removed by the digest that names it.
        Certmgr("-del -c My " & resumen)
        ' Opening the key container named by the digest with PersistKeyInCsp False makes disposal
        ' delete the stored key.
        Using rsa As New RSACryptoServiceProvider(New CspParameters() With {.KeyContainerName = resumen})
            rsa.PersistKeyInCsp = False
        End Using
    End Sub

    ' Un paso del asistente de envío, que se abre entero en la pantalla y donde se abrió el primero.
    Private Shared Sub PasoAsistente(ByVal p As Programa, ByVal posiciones As List(Of Drawing.Point), ByVal tipo As String, ByVal accion As Action(Of Form))
        p.Paso(tipo, Sub(f)
                         ' Each wizard form must lie fully inside the working area of the screen
                         ' it is on.
                         Assert.True(Screen.FromControl(f).WorkingArea.Contains(f.Bounds), tipo & " fuera de la pantalla: " & f.Bounds.ToString())
                         ' Positions are kept across calls, so every later wizard form, in either
                         ' pass, must sit exactly where the first one did.
                         posiciones.Add(f.Location)
                         Assert.Equal(posiciones(0), f.Location)
                         accion(f)
                     End Sub)
    End Sub

    ' Envío BE por la web: sin el ITW, envío manual (abre la página de subida); con el sustituto del ITW en
    ' marcha, envío con certificado del trimestre siguiente, que el servidor recibe y descifra, y acuse guardado.
    <Fact>
    Public Sub EnvioWebManualYConCertificado()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        ' A unique folder under the temp path holds the certificate files, and Finally deletes it.
        Dim carpetaCert = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "cert" & Guid.NewGuid().ToString("N"))).FullName
        Dim resumen As String = Nothing
        ' Con MONO_IOMAP=all, Mono no halla a veces la clave de un certificado del almacén: se hace otro.
        For intento = 1 To 5
            ' Before each new attempt the previous certificate and key are removed. If all five
            ' attempts fail, the last certificate stays installed and the test goes on with it.
            If resumen IsNot Nothing Then Desinstalar(resumen)
            resumen = Instalar("Firmante CBT", carpetaCert)
            If ConClave(resumen) Then Exit For
        Next
        ' The service is only created in the web pass; Finally stops it only if it exists.
        Dim servicio As ServicioITW.Servicio = Nothing
        Dim posiciones As New List(Of Drawing.Point)
        Try
            Using p As New Programa
                Dim destino = Path.Combine(p.Carpeta, "envio")
                Dim recibidos = Path.Combine(p.Carpeta, "itw")
                Dim acuse = Path.Combine(p.Carpeta, "acuse.pdf")
                Directory.CreateDirectory(destino)
                InicioTests.Entrar(p, Sub(f) Programa.Pulsar(f, "btnCuestionario"))
                p.Paso("frmDepuracion", Sub(f)
                                            CuestionarioTests.Escribir(f, "C100", "5")
                                            Programa.Menu(f, "Guardar").PerformClick()
                                            f.Close()
                                        End Sub)
                p.Mensaje("antes de salir", DialogResult.OK)
                p.Paso("frmDepuracion", Sub(f) f.Close())
                ' There are two passes through the wizard: a manual web send without the service,
                ' then a send with the service running.
                For Each conITW In {False, True}
                    ' The loop value is copied so each lambda registered in this pass keeps its
                    ' own flag.
                    Dim web = conITW
                    p.Paso("frmPrincipal", Sub(f)
                                               If web Then
                                                   ' The port comes from the configured UrlITWServicio,
                                                   ' so the program reaches this service. Received
                                                   ' files go under recibidos for the process
                                                   ' CUESTIONARIOS_PJ.
                                                   servicio = New ServicioITW.Servicio(New Uri(ConfigurationManager.AppSettings("UrlITWServicio")).Port, recibidos, {"CUESTIONARIOS_PJ"})
                                                   servicio.Iniciar()
                                               End If
                                               Programa.Pulsar(f, "btnEnvioBE")
                                           End Sub)
                    PasoAsistente(p, posiciones, "frmDestinoFicherosEnvioCBT", Sub(f)
                                                             Programa.Control(Of Control)(f, "txtDirectorioDestino").Text = destino
                                                             Programa.Pulsar(f, "btnSiguiente")
                                                         End Sub)
                    ' In the second pass the program sends the next quarter, which holds no data,
                    ' so this form appears.
                    If web Then p.Paso("frmTrimestreSinDatos", Sub(f) Programa.Pulsar(f, "btnAceptar"))
                    PasoAsistente(p, posiciones, "frmSeleccionTipoEnvio", Sub(f) Programa.Pulsar(f, "btnSiguiente"))
                    ' With the service running, the wizard ends here and moves on to choosing a
                    ' certificate; without it, it goes on to frmEnvioWeb.
                    PasoAsistente(p, posiciones, "frmEnvioWebSelCertificado", Sub(f) Programa.Pulsar(f, If(web, "btnFinalizar", "btnSiguiente")))
                    If web Then
                        p.Paso("frmSeleccionCertificado", Sub(f)
                                                              Dim lista = f.Controls.OfType(Of ListBox).Single()
                                                              ' The certificate installed above is picked by its
                                                              ' subject prefix in the list.
                                                              lista.SelectedIndex = lista.Items.Cast(Of String).ToList().FindIndex(Function(t) t.StartsWith("Firmante CBT"))
                                                              CType(f.AcceptButton, Button).PerformClick()
                                                          End Sub)
                        p.Paso("frmAcuseRecibo", Sub(f)
                                                     Dim enlace = Programa.Control(Of LinkLabel)(f, "linkDescargarAcuse")
                                                     ' OnLinkClicked is protected; invoking it with the
                                                     ' first link raises LinkClicked as a real click
                                                     ' would.
                                                     GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(enlace, {New LinkLabelLinkClickedEventArgs(enlace.Links(0))})
                                                 End Sub)
                        p.Paso("DialogForm", Sub(f)
                                                 ' El nombre propuesto es el del acuse: se guarda en la carpeta de la prueba.
                                                 Dim todos As New List(Of Control)({f})
                                                 Dim i = 0
                                                 While i < todos.Count
                                                     todos.AddRange(todos(i).Controls.Cast(Of Control))
                                                     i += 1
                                                 End While
                                                 ' The file name combo is found by its proposed name
                                                 ' and replaced with the full acuse path.
                                                 todos.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("AcuseReciboCBT2026_B12345674_")).Text = acuse
                                                 CType(f.AcceptButton, Button).PerformClick()
                                             End Sub)
                    Else
                        PasoAsistente(p, posiciones, "frmEnvioWeb", Sub(f)
                                                  Programa.Pulsar(f, "btnAbrirWeb")
                                                  ' The manual send opens the upload page for the
                                                  ' process CUESTIONARIOS_PJ.
                                                  Assert.True(p.Abierto("/itw_www/envio?procesoE=CUESTIONARIOS_PJ"))
                                                  Programa.Pulsar(f, "btnFinalizar")
                                              End Sub)
                        p.Mensaje("¿Ha enviado los ficheros por la web?")
                    End If
                    ' Both passes end with the offer of a backup, which is declined.
                    p.Mensaje("copia de seguridad", DialogResult.No)
                Next
                p.Paso("frmPrincipal", Sub(f)
                                           ' The two sends raise the maximum quarter to 3.
                                           Assert.Equal(3, clsDatosGlobales.TrimestreMaximoEnvio)
                                           ' El servidor descifra (con la pareja de PublicKey.bin) el .DAT subido: un zip.
                                           Dim zip = Directory.GetFiles(Path.Combine(recibidos, "CUESTIONARIOS_PJ", "descifrados")).Single()
                                           ' A zip starts with the bytes "PK", and reading the
                                           ' file as text is enough for those two ASCII
                                           ' characters.
                                           Assert.StartsWith("PK", File.ReadAllText(zip).Substring(0, 2))
                                           ' El acuse lleva el trimestre y el fichero enviados.
                                           Dim campos = New iTextSharp.text.pdf.PdfReader(acuse).AcroFields
                                           Assert.Equal("2026-T2", campos.GetField("cEjercicio"))
                                           ' Exactly one .DAT file was received, and its name must
                                           ' be the one listed in the receipt.
                                           Assert.Equal(Path.GetFileName(Directory.GetFiles(Path.Combine(recibidos, "CUESTIONARIOS_PJ"), "*.DAT").Single()), campos.GetField("cFicheros"))
                                           Programa.Pulsar(f, "btnSalir")
                                       End Sub)
                p.Mensaje("")
                p.Ejecutar(Sub() Application.Run(New frmInicial))
            End Using
        Finally
            ' Finally stops the service if it was started, removes the certificate and its key,
            ' and deletes the folder, even when a step fails.
            If servicio IsNot Nothing Then servicio.Detener()
            Desinstalar(resumen)
            Directory.Delete(carpetaCert, True)
        End Try
    End Sub

    ' Si quien abre el almacén personal halla el certificado con su clave.
    Private Shared Function ConClave(ByVal resumen As String) As Boolean
        ' The current user's personal store is opened read-only.
        Dim almacen As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        almacen.Open(OpenFlags.ReadOnly)
        ' Returns True only when a certificate that has a private key has the same TBS digest that
        ' Instalar returned.
        Return almacen.Certificates.Cast(Of X509Certificate2).Any(Function(c) c.HasPrivateKey AndAlso Org.BouncyCastle.Utilities.Encoders.Hex.ToHexString(Org.BouncyCastle.Security.DigestUtilities.CalculateDigest("SHA256", Org.BouncyCastle.Security.DotNetUtilities.FromX509Certificate(c).GetTbsCertificate())).ToUpperInvariant() = resumen)
    End Function

End Class
