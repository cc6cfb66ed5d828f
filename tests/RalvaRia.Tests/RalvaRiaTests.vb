Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports System.Threading
Imports RalvaRia
Imports ServicioPresentacion
Imports Xunit
Imports CodigoRespuesta = RalvaRia.FirmaEnvio.eCodigoRespuesta

' Firma y envío de una presentación al sustituto del servicio (stubs/ServicioPresentacion), con un
' certificado de prueba instalado con certmgr en el almacén personal de Mono y un "usuario" que rellena y acepta las
' pantallas de RalvaRia bajo Xvfb.
Public Class RalvaRiaTests
    Implements IDisposable

    ''' <summary>
    ''' Goes into the certificate's CN, and Usuario picks the combo entry whose text equals it, so
    ''' the same string is then looked for in the offered list and in the acknowledgement PDF.
    ''' </summary>
    Private Const NombreFirmante As String = "Firmante de Prueba"
    ''' <summary>
    ''' Is put in the certificate subject as SERIALNUMBER, given to the Abonado of every started
    ''' Servicio, and passed as the identifier to Reenvio and ReenvioDesarrollo.
    ''' </summary>
    Private Const Nif As String = "00000000T"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder; the outputs the
    ''' tests check (_NE.Xml, _DPR.Zip, the acknowledgement PDF, Desarrollo.LOG) appear here, next
    ''' to the eDoc.
    ''' </summary>
    Private ReadOnly _carpeta As String = Path.Combine(Path.GetTempPath(), "RalvaRia" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _edoc As String
    ''' <summary>
    ''' Lives from the constructor to Dispose, so the test certificate is in the personal store for
    ''' the whole of each test.
    ''' </summary>
    Private ReadOnly _certificado As CertificadoInstalado

    Public Sub New()
        ' Los puestos que usan RalvaRia trabajan en es-ES (sus fechas se leen dd/MM/yyyy).
        CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("es-ES")
        ' Must exist before acta.pdf and deposito.xml are written into it.
        Directory.CreateDirectory(_carpeta)
        ' Certificado autofirmado instalado con certmgr, como lo instala un usuario.
        _certificado = New CertificadoInstalado("CN=" & NombreFirmante & ", SERIALNUMBER=" & Nif)
        ' eDoc de entrada con un documento firmado.
        Dim acta As String = Path.Combine(_carpeta, "acta.pdf")
        ' The error test looks for the Base64 of exactly this text inside the signed zip, so both
        ' strings must stay identical.
        File.WriteAllText(acta, "%PDF-1.4 acta de la junta")
        _edoc = Path.Combine(_carpeta, "deposito.xml")
        ' Codigo_Registro is what the first test expects as codigoRegistro on the service, and
        ' Nombre_Fichero embeds the absolute path of the acta above, so a test that rewrites
        ' acta.pdf changes what gets signed.
        Dim edoc = <CORPME-eDoc Codigo_Registro="28001" Tipo_Registro="1">
                       <Datos_PRIVADO><Envio_Tramite>
                           <Objetos><Sociedades><Sociedad><Denominacion_Social>Sociedad de Prueba SL</Denominacion_Social><CIF>B00000000</CIF></Sociedad></Sociedades></Objetos>
                           <Identificacion_Documento><Tipo_Operacion>1</Tipo_Operacion><Numero_Documento>DOC-1</Numero_Documento><Fecha_Documento>01/01/2025</Fecha_Documento></Identificacion_Documento>
                           <Datos_Facturacion>
                               <Destinatario><Tipo_Personalidad>2</Tipo_Personalidad><Nombre>Sociedad de Prueba SL</Nombre><Identificador_Administrativo><Tipo>2</Tipo><Numero_Documento>B00000000</Numero_Documento></Identificador_Administrativo></Destinatario>
                               <IRPF><Aplicar_IRPF>N</Aplicar_IRPF></IRPF>
                               <Domicilio><Cod_Provincia>28</Cod_Provincia></Domicilio>
                           </Datos_Facturacion>
                       </Envio_Tramite></Datos_PRIVADO>
                       <Documentos Numero_Documentos="1"><Documento><Firma_Electronica>S</Firma_Electronica>
                           <Ficheros Numero_Ficheros="1"><Fichero><Nombre_Fichero><%= acta %></Nombre_Fichero></Fichero></Ficheros>
                       </Documento></Documentos>
                   </CORPME-eDoc>
        edoc.Save(_edoc)
    End Sub

    ''' <summary>
    ''' The certificate is removed first, while its files in the folder still exist, and then the
    ''' folder and all outputs go.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _certificado.Dispose()
        Directory.Delete(_carpeta, True)
    End Sub

    <Fact>
    Public Sub FirmarEnviar_FirmaEnviaYGuardaNEYAcuseEnPdf()
        ' FirmarEnviar takes no service URL, unlike FirmaEnvioDesarrollo, so this test starts the
        ' stub on a fixed port and not on PuertoLibre.
        Dim servicio = Iniciar(8070)
        Try
            Dim usuario As Usuario = Nothing
            Dim xml As String = Nothing
            Dim codigo As CodigoRespuesta
            ' codigo and xml are captured by the lambda and filled on the interface thread; they
            ' are read only after EnHiloDeInterfaz has waited for the call to end.
            Dim ok = EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, True, False, codigo, xml), usuario)
            ' The response XML is the failure message, so a failed run shows what RalvaRia
            ' answered.
            Assert.True(ok, xml)
            Assert.Equal(CodigoRespuesta.Correcta, codigo)
            ' Se eligió el certificado del almacén y pasaron confirmación y progreso.
            Assert.Contains(NombreFirmante, usuario.CertificadosOfrecidos)
            ' Formularios also records forms that Usuario does not answer, and only the first
            ' three are compared, so later forms don't break the check.
            Assert.Equal({"frmSeleccionCertificados", "frmConfirmarEnvio", "frmProgreso"}, usuario.Formularios.Take(3))
            ' El servicio aceptó las firmas y dio el número de entrada 1 del registro pedido.
            Dim envio = Assert.Single(servicio.Envios)
            Assert.Equal("28001", envio("codigoRegistro"))
            Assert.Equal("abonado@prueba.es", envio("emailPresentante"))
            ' The response is parsed and its NombreFicheroAcuseEntrada child read with the XML
            ' child axis.
            Dim respuesta = XElement.Parse(xml)
            Assert.Equal("deposito_Acuse_Entrada.Pdf", respuesta.<NombreFicheroAcuseEntrada>.Value)
            Assert.Contains("Tipo_Mensaje=""NE""", File.ReadAllText(Path.Combine(_carpeta, "deposito_NE.Xml")))
            Dim pagina As String = TextoPdf(Path.Combine(_carpeta, "deposito_Acuse_Entrada.Pdf"))
            Assert.Contains("ACUSE DE ENTRADA", pagina)
            Assert.Contains(envio("idTramite"), pagina)
            Assert.Contains(Date.Now.Year & " / 1 / 0000001", pagina)
            Assert.Contains("Registro Mercantil, c", pagina)
            Assert.Contains(NombreFirmante, pagina)
        Finally
            servicio.Detener()
        End Try
    End Sub

    <Fact>
    Public Sub Reenvio_VuelveAEnviarElZipFirmadoConElMismoCertificado()
        Dim servicio = Iniciar(8070)
        Try
            Dim codigo As CodigoRespuesta
            Dim xml As String = Nothing
            Assert.True(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml)), xml)
            ' Deleting the NE file from the first send makes its reappearance prove that Reenvio
            ' wrote it again.
            File.Delete(Path.Combine(_carpeta, "deposito_NE.Xml"))
            ' Resends the zip left by the previous send; the same idTramite on both Envios shows
            ' the procedure is taken from the zip and not requested anew.
            Dim ok = EnHiloDeInterfaz(Function() New FirmaEnvio().Reenvio("PRUEBAS", Path.Combine(_carpeta, "deposito_DPR.Zip"), Nif, "", "", "", codigo, xml))
            Assert.True(ok, xml)
            Assert.Equal(CodigoRespuesta.Correcta, codigo)
            Assert.Equal(2, servicio.Envios.Count)
            Assert.Equal(servicio.Envios(0)("idTramite"), servicio.Envios(1)("idTramite"))
            Assert.True(File.Exists(Path.Combine(_carpeta, "deposito_NE.Xml")))
        Finally
            servicio.Detener()
        End Try
    End Sub

    <Fact>
    Public Sub Desarrollo_FuerzanRegistroYUrlDelServicioYEscribenLog()
        ' The URL is passed explicitly here, so any free loopback port works.
        Dim puerto = PuertoLibre()
        Dim servicio = Iniciar(puerto)
        Try
            Dim codigo As CodigoRespuesta
            Dim xml As String = Nothing
            Dim usuario As Usuario = Nothing
            ' The register code given here overrides the eDoc's Codigo_Registro, as the check on
            ' codigoRegistro shows; the URL is given with a trailing slash here and without it in
            ' ReenvioDesarrollo, and both sends must reach the stub.
            Dim ok = EnHiloDeInterfaz(Function() New FirmaEnvio().FirmaEnvioDesarrollo("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml, "08001", servicio.UrlBase & "/", "", "", ""), usuario)
            Assert.True(ok, xml)
            Assert.Equal("08001", servicio.Envios(0)("codigoRegistro"))
            ' Mensajes holds the texts of message boxes, so some box must have mentioned the
            ' service URL.
            Assert.Contains(usuario.Mensajes, Function(m) m.Contains(servicio.UrlBase))
            Assert.True(File.Exists(Path.Combine(_carpeta, "Desarrollo.LOG")))
            ok = EnHiloDeInterfaz(Function() New FirmaEnvio().ReenvioDesarrollo("PRUEBAS", Path.Combine(_carpeta, "deposito_DPR.Zip"), Nif, "", "", "", codigo, xml, "08002", servicio.UrlBase, "", "", ""))
            Assert.True(ok, xml)
            Assert.Equal("08002", servicio.Envios(1)("codigoRegistro"))
        Finally
            servicio.Detener()
        End Try
    End Sub

    <Fact>
    Public Sub FirmarEnviar_ZipPorEncimaDelMaximoNoSeEnvia()
        ' Configuración de desarrollo junto a la DLL, igual que la del ensamblado pero con 1 MB como máximo de envío.
        Dim config As String = Path.Combine(Path.GetDirectoryName(GetType(FirmaEnvio).Assembly.Location), "RalvaRiaConfiguracion.Xml")
        Dim configuracion As XDocument
        ' The configuration is taken from the embedded resource and only the maximum is changed,
        ' so every other setting stays as shipped.
        Using recurso = GetType(FirmaEnvio).Assembly.GetManifestResourceStream("RalvaRia.xConfiguracionApp.xml")
            configuracion = XDocument.Load(recurso)
        End Using
        configuracion.Root.<Servicio>.<MegaBytesMaximoEnvio>.Value = "1"
        ' Written next to the DLL and deleted in Finally, so the other tests don't see the 1 MB
        ' limit.
        configuracion.Save(config)
        ' Un acta de 3 MB que no se comprime.
        Dim datos(3 * 1024 * 1024 - 1) As Byte
        ' A fixed seed keeps the bytes the same on each run; random bytes barely compress, so the
        ' zip stays above 1 MB.
        Dim azar As New Random(1)
        azar.NextBytes(datos)
        File.WriteAllBytes(Path.Combine(_carpeta, "acta.pdf"), datos)
        Dim servicio = Iniciar(8070)
        Try
            Dim codigo As CodigoRespuesta
            Dim xml As String = Nothing
            Assert.False(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml)))
            Assert.Equal(CodigoRespuesta.ErrorTamanioMaximoSuperado, codigo)
            ' Nothing reached the stub, so the size is checked before anything is sent.
            Assert.Empty(servicio.Envios)
        Finally
            servicio.Detener()
            File.Delete(config)
        End Try
    End Sub

    <Fact>
    Public Sub Errores_FirmaRechazadaServicioCaidoYCancelaciones()
        Dim codigo As CodigoRespuesta
        Dim xml As String = Nothing
        Dim usuario As Usuario = Nothing
        ' Servicio que no responde: error al solicitar el trámite.
        Assert.False(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmaEnvioDesarrollo("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml, "", "http://127.0.0.1:" & PuertoLibre(), "", "", "")))
        Assert.Equal(CodigoRespuesta.ErrorSolicitarTramite, codigo)
        Dim servicio = Iniciar(8070)
        Try
            ' Cancelar en la selección de certificados y en la confirmación.
            Assert.False(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml), Nothing, "frmSeleccionCertificados"))
            Assert.Equal(CodigoRespuesta.SeleccionCertificadosCancelado, codigo)
            Assert.False(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml), Nothing, "frmConfirmarEnvio"))
            Assert.Equal(CodigoRespuesta.ConfirmacionEnvioCancelado, codigo)
            ' Un zip cuyo documento ya no es el firmado: el servicio rechaza la firma y no se puede reintentar.
            Assert.True(EnHiloDeInterfaz(Function() New FirmaEnvio().FirmarEnviar("PRUEBAS", "1.0", "deposito", _edoc, False, False, codigo, xml)), xml)
            Dim zip As String = Path.Combine(_carpeta, "deposito_DPR.Zip")
            ' Update mode lets the entry be read, removed and written back in the same archive;
            ' Entries(0) is taken as the DPR document.
            Using archivo As ZipArchive = ZipFile.Open(zip, ZipArchiveMode.Update)
                Dim entrada = archivo.Entries(0)
                Dim dpr As String
                Using lector As New StreamReader(entrada.Open())
                    dpr = lector.ReadToEnd()
                End Using
                Dim contenido = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("%PDF-1.4 acta de la junta"))
                dpr = dpr.Replace(contenido, Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("%PDF-1.4 acta cambiada!!")))
                Dim nombre = entrada.FullName
                ' Removing the entry and creating a new one with the same name replaces its whole
                ' content, so no bytes of the longer original text remain.
                entrada.Delete()
                Using escritor As New StreamWriter(archivo.CreateEntry(nombre).Open())
                    escritor.Write(dpr)
                End Using
            End Using
            Assert.False(EnHiloDeInterfaz(Function() New FirmaEnvio().Reenvio("PRUEBAS", zip, Nif, "", "", "", codigo, xml), usuario))
            Assert.Equal(CodigoRespuesta.ErrorEnviarTramite, codigo)
            ' Usuario collects the message box text, and the stub's rejection reaches the user in
            ' that box.
            Assert.Contains(usuario.Mensajes, Function(m) m.Contains("3: Firma no válida"))
            Assert.Equal("False", XElement.Parse(xml).<EnvioReintentable>.Value)
            ' Only the send before the tampering is counted; the cancelled runs and the rejected
            ' resend add nothing.
            Assert.Single(servicio.Envios)
        Finally
            servicio.Detener()
        End Try
    End Sub

    ''' <summary>
    ''' Every caller stops the service in Finally, so the next test can start another one on the
    ''' same port.
    ''' </summary>
    Private Shared Function Iniciar(ByVal Puerto As Integer) As Servicio
        Dim servicio As New Servicio(Puerto, New Abonado(Nif, "Ana", "Ruiz", ""))
        servicio.Iniciar()
        Return servicio
    End Function

    Private Shared Function PuertoLibre() As Integer
        ' Port 0 lets the system pick an unused loopback port; the listener is stopped at once so
        ' the port is free again.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim puerto = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return puerto
    End Function

    ''' <summary>Texto de la primera página del PDF (iTextSharp escribe el texto sin cifrar en su contenido).</summary>
    Private Shared Function TextoPdf(ByVal Ruta As String) As String
        Dim lector As New iTextSharp.text.pdf.PdfReader(Ruta)
        ' GetPageContent returns the raw content bytes of page 1, and code page 1252 turns each
        ' byte into one character for the Contains checks.
        Return Text.Encoding.GetEncoding(1252).GetString(lector.GetPageContent(1))
    End Function

    ''' <summary>Hilo de interfaz con su bucle de mensajes, como el del programa que llama a RalvaRia.</summary>
    Private Shared _interfaz As SynchronizationContext

    Private Shared Function EnHiloDeInterfaz(ByVal Llamada As Func(Of Boolean), Optional ByRef Usuario As Usuario = Nothing, Optional ByVal Cancelar As String = "") As Boolean
        ' One STA background thread is started lazily and then shared by all tests through the
        ' shared _interfaz; being a background thread, it does not keep the process alive.
        If _interfaz Is Nothing Then
            Dim listo As New ManualResetEvent(False)
            Dim hilo As New Thread(Sub()
                                       _interfaz = New WindowsFormsSynchronizationContext()
                                       SynchronizationContext.SetSynchronizationContext(_interfaz)
                                       ' The context is assigned before listo is set, so the
                                       ' calling thread never posts to Nothing.
                                       listo.Set()
                                       Application.Run()
                                   End Sub) With {.IsBackground = True}
            hilo.SetApartmentState(ApartmentState.STA)
            hilo.Start()
            listo.WaitOne()
        End If
        Dim resultado As Boolean
        Dim fallo As Exception = Nothing
        Dim hecho As New ManualResetEvent(False)
        Dim u As Usuario = Nothing
        ' Usuario is built inside the posted delegate, on the interface thread, so its Forms timer
        ' ticks in that thread's message loop, which the modal RalvaRia dialogs keep pumping while
        ' Llamada runs.
        _interfaz.Post(Sub()
                           u = New Usuario(Cancelar)
                           Try
                               resultado = Llamada()
                           Catch ex As Exception
                               fallo = ex
                           Finally
                               ' The timer is stopped and hecho set even when Llamada fails, so no
                               ' Usuario keeps clicking after its call and the waiter is released.
                               u.Detener()
                               hecho.Set()
                           End Try
                       End Sub, Nothing)
        ' A dialog that Usuario does not close would block Llamada, so after two minutes the test
        ' fails instead of hanging.
        Assert.True(hecho.WaitOne(TimeSpan.FromMinutes(2)), "RalvaRia no terminó")
        If fallo IsNot Nothing Then Throw fallo
        ' Read only after hecho is set, so the lists are complete.
        Usuario = u
        Return resultado
    End Function

    ''' <summary>
    ''' Hace de usuario: a cada formulario nuevo le elige el certificado de prueba, completa el correo
    ''' y acepta (o cancela el indicado); a los cuadros de mensaje les responde No y guarda su texto.
    ''' </summary>
    Private Class Usuario
        ''' <summary>
        ''' Polls the open forms every 200 ms; WithEvents lets Reloj_Tick hook Tick through Handles.
        ''' </summary>
        Private WithEvents _reloj As New Windows.Forms.Timer With {.Interval = 200}
        ''' <summary>
        ''' A form can stay in OpenForms for several ticks after its button is clicked, and this
        ''' list keeps it from being handled twice.
        ''' </summary>
        Private ReadOnly _vistos As New List(Of Form)
        Private ReadOnly _cancelar As String
        Public ReadOnly Formularios As New List(Of String)
        Public ReadOnly Mensajes As New List(Of String)
        Public ReadOnly CertificadosOfrecidos As New List(Of String)

        Public Sub New(ByVal Cancelar As String)
            _cancelar = Cancelar
            _reloj.Start()
        End Sub

        Public Sub Detener()
            _reloj.Stop()
        End Sub

        Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles _reloj.Tick
            ' Copied to a list because clicking a button can close forms and change OpenForms
            ' while it is being walked.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ' A hidden form is not added to _vistos, so it is handled on the first tick after
                ' it shows.
                If _vistos.Contains(f) OrElse Not f.Visible Then Continue For
                _vistos.Add(f)
                If f.GetType().Name = "MessageBoxForm" Then
                    ' The message box form is found by its type name and its text read through the
                    ' private msgbox_text field; answering No closes it.
                    Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    f.DialogResult = DialogResult.No
                    Continue For
                End If
                Formularios.Add(f.Name)
                If f.Name = "frmSeleccionCertificados" Then
                    ' Both combos get the test certificate, but only the first one's items are
                    ' recorded as offered; with several matching items, the last one stays
                    ' selected.
                    For Each nombre In {"cboCertificadoFicheros", "cboCertificadoMensaje"}
                        Dim combo = CType(f.Controls.Find(nombre, True)(0), ComboBox)
                        For i As Integer = 0 To combo.Items.Count - 1
                            If nombre = "cboCertificadoFicheros" Then CertificadosOfrecidos.Add(combo.GetItemText(combo.Items(i)))
                            If combo.GetItemText(combo.Items(i)) = NombreFirmante Then combo.SelectedIndex = i
                        Next
                    Next
                ElseIf f.Name = "frmConfirmarEnvio" Then
                    f.Controls.Find("txtPresentanteCorreoElectronico", True)(0).Text = "abonado@prueba.es"
                Else
                    ' Forms such as frmProgreso are recorded but left alone.
                    Continue For
                End If
                ' The default _cancelar of "" matches no form name, so every handled form is
                ' accepted unless a test names one.
                CType(f.Controls.Find(If(f.Name = _cancelar, "btnCancelar", "btnAceptar"), True)(0), Button).PerformClick()
            Next
        End Sub
    End Class
End Class
