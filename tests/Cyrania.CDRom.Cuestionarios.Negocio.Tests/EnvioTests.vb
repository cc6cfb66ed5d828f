Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports Cyrania.CDRom.Comunes.Utils.Enumeraciones
Imports Cyrania.CDRom.Cuestionarios.Negocio
Imports Galvelor.GARRATRA.Zip
Imports iTextSharp.text.pdf
Imports Xunit

Public Class EnvioTests

    ''' <summary>
    ''' The key is loaded once per class from the output folder with an empty password, and it is
    ''' exportable so it can decrypt what the client encrypts.
    ''' </summary>
    Private Shared ReadOnly ClavePrivada As New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ClavePrivada.pfx"), "", X509KeyStorageFlags.Exportable)

    <Fact>
    Public Sub GeneraLosFicherosDeEnvioLosSubeAlServidorYDaElAcuse()
        Using entorno As New Entorno(enumTipoCuestionario.CBA)
            Dim id = clsDatosGlobales.IdCuest
            CuestionarioTests.Rellena()
            clsCuestionario.GuardaCuestionariosEmpresa(Entorno.Cif, True)
            Dim docs As clsDocumentosCuestionario = Nothing
            Dim idDat As String = Nothing, rutaDat As String = Nothing, idAtt As String = Nothing, rutaAtt As String = Nothing
            ' GeneraFicheros returns its results by reference: the documents, plus the id and path
            ' of both the DAT and the ATT file.
            clsEnvio.GeneraFicheros(id, Entorno.Codigo, 0, False, docs, idDat, rutaDat, idAtt, rutaAtt)
            ' The DAT id begins with the access code, then "A", then the exercise, each followed
            ' by an underscore.
            Assert.StartsWith("4321_A_2025_", idDat)

            ' La clave privada del servidor sustituto descifra el DAT: el zip con los datos guardados.
            Dim contenido = MemoryZip.DesComprime(ServicioITW.Servicio.Descifrar(File.ReadAllBytes(rutaDat), ClavePrivada))
            Dim ficheroDatos = Path.Combine(clsComunesAlviLia.ObtenerRutaDatos(id), "20251.ET.xml")
            Assert.Equal(File.ReadAllBytes(ficheroDatos), contenido("20251.ET.xml"))
            Assert.Contains("CODIGO", File.ReadAllText(ficheroDatos))
            ' El ATT lleva los adjuntos, entre ellos el XBRL del cuestionario.
            Assert.Contains("20251.XBRL", Text.Encoding.UTF8.GetString(ServicioITW.Servicio.Descifrar(File.ReadAllBytes(rutaAtt), ClavePrivada)))
            Dim zip As String = Nothing
            ' GeneraFicheroZIP returns the path of a zip by reference, and inside it the DAT sits
            ' under its id with unchanged bytes.
            Assert.True(clsEnvio.GeneraFicheroZIP(rutaDat, rutaAtt, zip))
            Assert.Equal(File.ReadAllBytes(rutaDat), MemoryZip.DesComprime(File.ReadAllBytes(zip))(idDat))

            ' Envío por el servicio web al sustituto en un puerto libre.
            Dim oyente As New TcpListener(IPAddress.Loopback, 0)
            oyente.Start()
            Dim puerto = CType(oyente.LocalEndpoint, IPEndPoint).Port
            oyente.Stop()
            Dim recibidos = Path.Combine(entorno.Carpeta, "recibidos")
            Dim servidor As New ServicioITW.Servicio(puerto, recibidos, {"CBA_PJ"})
            servidor.Iniciar()
            Try
                Dim url = "http://127.0.0.1:" & puerto & "/itw_www/"
                Assert.True(clsEnvioITW.CompruebaAccesoCyrania(url & "acceso"))
                Dim cert As New X509Certificate2(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PublicKey.bin"))
                Assert.True(clsEnvioITW.ConectarITWCyrania(url & "conectar", cert))
                Dim permiso As Boolean
                clsEnvioITW.procPersonaJuridica = "CBA_PJ"
                clsEnvioITW.procPersonaFisica = "OTRO"
                ' The permission follows the person-type flag. False uses procPersonaFisica
                ' ("OTRO"), which the server does not accept, while True uses "CBA_PJ", the only
                ' process it was started with.
                Assert.True(clsEnvioITW.TienePermisoUpload(url & "services/FileTransferV1", cert, False, permiso))
                Assert.False(permiso)
                Assert.True(clsEnvioITW.TienePermisoUpload(url & "services/FileTransferV1", cert, True, permiso))
                Assert.True(permiso)
                Assert.True(clsEnvioITW.SubirFichero(url & "services/FileTransferV1", cert, idDat, File.ReadAllBytes(rutaDat), True))
                ' The server stores each upload under the folder of its process, and keeps a
                ' decrypted zip with the same data under "descifrados".
                Assert.Equal(File.ReadAllBytes(rutaDat), File.ReadAllBytes(Path.Combine(recibidos, "CBA_PJ", idDat)))
                Assert.Equal(contenido("20251.ET.xml"), MemoryZip.DesComprime(File.ReadAllBytes(Path.Combine(recibidos, "CBA_PJ", "descifrados", idDat & ".zip")))("20251.ET.xml"))
            Finally
                ' Stopping the server in Finally frees the port even when an assertion above
                ' fails.
                servidor.Detener()
            End Try
            ' Once the server is stopped, the access check must return False rather than throw.
            Assert.False(clsEnvioITW.CompruebaAccesoCyrania("http://127.0.0.1:" & puerto & "/itw_www/acceso"))

            ' Acuse de recibo con sus campos rellenos.
            Dim acuse As New PdfReader(clsAcuseRecibo.GenerarAcuseRecibo(id, rutaDat, New List(Of String) From {"20261.XBRL"}))
            Assert.Equal("2025", acuse.AcroFields.GetField("cEjercicio"))
            Assert.Equal(Date.Today.ToString("dd/MM/yyyy"), acuse.AcroFields.GetField("cFecha"))
            ' cFicheros lists the DAT id and then each attachment name, joined by a comma and a
            ' line feed.
            Assert.Equal(idDat & "," & vbLf & "20261.XBRL", acuse.AcroFields.GetField("cFicheros"))
        End Using
    End Sub

End Class
