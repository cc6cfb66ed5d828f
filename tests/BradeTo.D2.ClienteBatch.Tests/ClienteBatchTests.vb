Imports System.IO
Imports System.Xml.Linq
Imports BradeTo.D2.Comunes.DataSets
Imports BradeTo.D2.Utiles
Imports Xunit

''' <summary>
''' Cada orden del batch se ejecuta como la ejecutan sus usuarios: el exe con Mono y sus parámetros /CLAVE:valor,
''' con la comprobación de versión contra el sustituto de stubs/ControlVersiones en la URL de su configuración.
''' </summary>
Public Class ClienteBatchTests
    Implements IDisposable

    ''' <summary>
    ''' The path climbs five levels from the test output folder to the batch project's Debug net48
    ''' build. GetFullPath removes the ".." parts, so the same absolute path serves for mono and for
    ''' the ".config" file.
    ''' </summary>
    Private Shared ReadOnly Exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
        "..", "..", "..", "..", "..", "054_BradeToD2ClienteBatch", "src", "bin", "Debug", "net48", "BradeTo.D2.ClienteBatch.exe"))
    ''' <summary>
    ''' This is a machine-wide file under the common application data folder, in a folder named
    ''' after the application's exercise; Arranca deletes it before every start.
    ''' </summary>
    Private Shared ReadOnly DsXml As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
        "D2_" & Constantes.EjercicioAplicacion, "ds.xml")

    ''' <summary>
    ''' A GUID without dashes gives each test instance its own folder, so runs never share deposits,
    ''' ZIPs or error files; Dispose deletes it with all its contents.
    ''' </summary>
    Private ReadOnly _carpeta As String = Path.Combine(Path.GetTempPath(), "D2Batch_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' This is the file the version stub serves; Publica rewrites it to change the version the
    ''' batch is told about.
    ''' </summary>
    Private ReadOnly _versiones As String = Path.Combine(_carpeta, "versiones.txt")
    ''' <summary>
    ''' Passed as /ERRORES. Several tests assert on whether the batch created this file, so it must
    ''' not exist before a run.
    ''' </summary>
    Private ReadOnly _errores As String = Path.Combine(_carpeta, "errores.txt")
    Private ReadOnly _servicio As ControlVersiones.Servicio
    ''' <summary>
    ''' Overwritten by each Ejecuta call; assertions read the output of the latest run only.
    ''' </summary>
    Private _salida As String

    ''' <summary>
    ''' Runs once, before the first use of the class, so the connection is opened before any batch
    ''' process starts.
    ''' </summary>
    Shared Sub New()
        ' Una conexión con el servidor X mientras duran las pruebas: Xvfb se reinicia cuando se va su último
        ' cliente, y el batch que arranca en ese momento no encuentra pantalla.
        Windows.Forms.Screen.PrimaryScreen.ToString()
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets a fresh folder and its own
    ''' running stub.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_carpeta)
        Publica("1.0.0.0")
        ' The stub must listen where the batch will ask, so the setting is read from the exe's own
        ' config; First throws if the setting is absent.
        Dim url = XDocument.Load(Exe & ".config").Descendants("setting").First(Function(s) s.@name = "urlVersionesHtml").Value
        ' Only the port is taken from the configured URL.
        _servicio = New ControlVersiones.Servicio(New Uri(url).Port, _versiones)
        _servicio.Iniciar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _servicio.Detener()
        Directory.Delete(_carpeta, True)
    End Sub

    Private Sub Publica(ByVal version As String)
        File.WriteAllText(_versiones, "D2_" & Constantes.EjercicioAplicacion & "=" & version)
    End Sub

    ''' <summary>Arranca el batch; sin ds.xml, cada ejecución pregunta la versión al sustituto.</summary>
    Private Function Arranca(ByVal args() As String) As Process
        If File.Exists(DsXml) Then File.Delete(DsXml)
        ' The exe and each argument are wrapped in double quotes, so paths with spaces stay one
        ' argument and an empty argument still arrives as an empty parameter. UseShellExecute must
        ' be False to redirect standard output.
        Dim psi As New ProcessStartInfo("mono", """" & Exe & """ " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' MONO_IOMAP=all lets Mono resolve paths that differ in case or use backslashes.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' The caller owns the process: it must dispose it and, if it keeps running, kill it.
        Return Process.Start(psi)
    End Function

    ''' <summary>Ejecuta una orden y devuelve su código de salida (la salida estándar queda en _salida).</summary>
    Private Function Ejecuta(ByVal ParamArray args() As String) As Integer
        Using p = Arranca(args)
            ' Reading starts before waiting, so a full output pipe cannot block the child while
            ' the test waits for it to exit.
            Dim lectura = p.StandardOutput.ReadToEndAsync()
            ' 300000 ms is five minutes. On timeout the process is killed and the exception
            ' carries the arguments, so the failing order is visible.
            If Not p.WaitForExit(300000) Then p.Kill() : Throw New TimeoutException(String.Join(" ", args))
            ' After exit, Result holds the whole output.
            _salida = lectura.Result
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>Las líneas "NNN | texto" del fichero de errores, tras la cabecera.</summary>
    Private Function Errores() As String()
        ' A line qualifies when it is longer than six characters and characters 3 to 5 are " | ".
        ' "211 | Depósito no encontrado." passes, "Operación: VALIDAR" does not. ReadAllLines
        ' throws if the file is missing, so call this only after a run that wrote it.
        Return File.ReadAllLines(_errores).Where(Function(l) l.Length > 6 AndAlso l.Substring(3, 3) = " | ").ToArray()
    End Function

    ''' <summary>Un ZIP como el que cargan los usuarios: DEPOSITO.XML con la cabecera y las claves.</summary>
    Private Function Zip(ByVal nombre As String, ByVal denominacion As String, Optional ByVal otras As Dictionary(Of String, String) = Nothing) As String
        ' The same denominacion fills both RazonSocial and key "1020", so passing "" leaves the
        ' deposit with no denomination anywhere.
        Dim info As New ClavesD2Persistencia.InfoClavesD2 With {.CIF = "B12345674", .RazonSocial = denominacion, .Descripcion = nombre,
            .TipoCuestionario = SubtipoCuest.NombreCorto(SubtipoCuest.Subtipos.Normal), .IdiomaCuestionario = "Castellano",
            .EjercicioDepos = Constantes.EjercicioAplicacion, .Claves = New Dictionary(Of String, String) From {
                {"1010", "B12345674"}, {"1020", denominacion}, {"2001", "6201"}, {"9001", "1"},
                {"11011", CStr(Constantes.EjercicioAplicacion)}, {"11012", "12"}, {"11013", "31"},
                {"11021", CStr(Constantes.EjercicioAplicacion)}, {"11022", "1"}, {"11023", "1"}}}
        ' Extra keys are applied after the base set, so they can add keys or replace base ones.
        If otras IsNot Nothing Then
            For Each clave In otras : info.Claves(clave.Key) = clave.Value : Next
        End If
        ' The ZIP is named after the deposit; File.Create truncates, so a second call with the
        ' same name replaces the earlier file.
        Dim ruta = Path.Combine(_carpeta, nombre & ".zip")
        Using xml As New MemoryStream, destino = File.Create(ruta)
            ClavesD2Persistencia.GenerarXML(info, True, False).Save(xml)
            ' Save leaves the stream at its end; rewinding lets the compressor read the XML from
            ' the start.
            xml.Position = 0
            ' One entry, DEPOSITO.XML, at compression level 9.
            Comprimir.ComprimirEnMemoria(New Dictionary(Of String, Stream) From {{"DEPOSITO.XML", xml}}, 9, destino)
        End Using
        Return ruta
    End Function

    ''' <summary>
    ''' Each case omits exactly one required parameter. The order must end with 2, name that
    ''' parameter in standard output, and not create the error file, even in cases that pass
    ''' /ERRORES.
    ''' </summary>
    <Fact>
    Public Sub SinUnParametroObligatorioTerminaCon2SinFicheroDeErrores()
        Dim e = "/ERRORES:" & _errores
        ' In the VALIDAR and GENERARGRAFOTR cases /ERRORES itself is the missing parameter, so
        ' those cases have no error path at all.
        Dim casos As New Dictionary(Of String(), String) From {
            {{"/ABRIR", e}, "NOMBRE"}, {{"/BORRAR", "/DIRTRABAJO:" & _carpeta}, "NOMBRE"},
            {{"/CARGAR", "/NOMBRE:D", e}, "DATOSENTRADA"}, {{"/VALIDAR", "/NOMBRE:D"}, "ERRORES"},
            {{"/ENVIAR", "/NOMBRE:D", e}, "DIRSALIDA"}, {{"/PREGENERAR", e}, "NOMBRE"},
            {{"/TERMINARENVIO", "/NOMBRE:D", e}, "DIRSALIDA"}, {{"/GENERARPDF", "/NOMBRE:D", e}, "RUTAFICHEROPDF"},
            {{"/GENERARGRAFOTR", "/NOMBRE:D"}, "ERRORES"}, {{"/PRESENTACIONTELEMATICA", "/ZIP:z.zip", e}, "DIRSALIDA"},
            {{"/SUBSANACIONTELEMATICA", "/ZIP:z.zip", "/DIRSALIDA:" & _carpeta, e, "/EJERENTRADA:2025"}, "NUMENTRADA"}}
        For Each caso In casos
            Assert.Equal(2, Ejecuta(caso.Key))
            Assert.Contains("Debe especificar el parámetro " & caso.Value & ".", _salida)
            ' The order name is the failure message, identifying which case created the file.
            Assert.False(File.Exists(_errores), caso.Key(0))
        Next
        ' "NOMBRE:D" lacks its leading slash, so the run fails as a format error, still with 2,
        ' and not as a missing parameter.
        Assert.Equal(2, Ejecuta("/VALIDAR", "NOMBRE:D", e))
        Assert.Contains("Formato de parámetros incorrecto.", _salida)
        ' /COPIAR is none of the orders above and ends with 1, not 2.
        Assert.Equal(1, Ejecuta("/COPIAR", "/NOMBRE:D"))
        Assert.Contains("Parámetros incorrectos.", _salida)
    End Sub

    <Fact>
    Public Sub UnParametroVacioEsUnFormatoIncorrecto()
        ' An empty argument is rejected as a whole format error, even though every required
        ' parameter is present.
        Assert.Equal(2, Ejecuta("/VALIDAR", "", "/NOMBRE:D", "/ERRORES:" & _errores))
        Assert.Contains("Formato de parámetros incorrecto.", _salida)
    End Sub

    <Fact>
    Public Sub UnaVersionNuevaOUnaComprobacionFallidaParanLaOrdenCon2()
        ' NOEXISTE keeps the run from doing real work: once the version check passes, it fails on
        ' the deposit lookup, so each stage gives its own error code.
        Dim args = {"/VALIDAR", "/NOMBRE:NOEXISTE", "/DIRTRABAJO:" & _carpeta, "/ERRORES:" & _errores}
        Publica("99.0.0.0")
        Assert.Equal(2, Ejecuta(args))
        Dim lineas = File.ReadAllLines(_errores)
        ' The first line is skipped; the next three echo the work directory, the deposit name and
        ' the order.
        Assert.Equal({"Directorio de trabajo: " & _carpeta, "Nombre del formulario: NOEXISTE", "Operación: VALIDAR"}, lineas.Skip(1).Take(3))
        Assert.StartsWith("110 | Existe una nueva versión del D2", Errores().Single())

        ' With the same version published again, the check passes and the run reaches the lookup
        ' of the missing deposit.
        Publica("1.0.0.0")
        Assert.Equal(2, Ejecuta(args))
        Assert.Equal("211 | Depósito no encontrado.", Errores().Single())

        ' With the stub stopped, the version check cannot be answered and the order still ends
        ' with 2.
        _servicio.Detener()
        Assert.Equal(2, Ejecuta(args))
        Assert.StartsWith("111 | No ha sido posible verificar", Errores().Single())
    End Sub

    <Fact>
    Public Sub CargaValidaGeneraYEnviaUnDeposito()
        Dim dir = "/DIRTRABAJO:" & _carpeta, err = "/ERRORES:" & _errores
        Dim deposito = Path.Combine(_carpeta, "DEP1")

        ' Con importes escritos como los teclea el usuario, con punto de miles (el total, mil quinientos; el no
        ' corriente también con decimales), textos que parecen números (la actividad, la otra información de la memoria) y
        ' los correos de la empresa y del presentante.
        Dim importes As New Dictionary(Of String, String) From {{"10000", "1.500"}, {"11000", "1.500,50"}, {"2009", "3.141"}, {"300009", "12.05.2025"},
            {"1037", "empresa@ejemplo.es"}, {"8081209", "presentante@ejemplo.es"}}
        ' The first load creates the deposit folder with its DEPOSITO.XML and no error lines.
        Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:DEP1", dir, "/DATOSENTRADA:" & Zip("DEP1", "Empresa de prueba", importes), err))
        Assert.Empty(Errores())
        Assert.True(File.Exists(Path.Combine(deposito, "DEPOSITO.XML")))
        ' Loading the same name again fails with 210 instead of overwriting.
        Assert.Equal(2, Ejecuta("/CARGAR", "/NOMBRE:DEP1", dir, "/DATOSENTRADA:" & Zip("DEP1", "Empresa de prueba"), err))
        Assert.Equal("210 | Depósito existente (deberá borrarse antes)", Errores().Single())

        Assert.Equal(0, Ejecuta("/VALIDAR", "/NOMBRE:DEP1", dir, err))
        Assert.Empty(Errores())

        Dim pdf = Path.Combine(_carpeta, "DEP1.pdf")
        Assert.Equal(0, Ejecuta("/GENERARPDF", "/NOMBRE:DEP1", dir, "/RUTAFICHEROPDF:" & pdf, err))
        ' A PDF file starts with the ASCII bytes "%PDF".
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(pdf), 0, 4))

        Assert.Equal(0, Ejecuta("/GENERARGRAFOTR", "/NOMBRE:DEP1", dir, err))
        Assert.True(File.Exists(Path.Combine(deposito, "GrafoTR.pdf")))

        ' Con los correos rellenos, sin avisos (darían 1) ni errores (2).
        Assert.Equal(0, Ejecuta("/PREGENERAR", "/NOMBRE:DEP1", dir, err))
        ' PREGENERAR leaves DEPOSITO.XML.previo and exactly one ZIP in Presentacion; the Single
        ' below relies on that.
        Assert.True(File.Exists(Path.Combine(deposito, "Presentacion", "DEPOSITO.XML.previo")))
        ' Los importes van con su valor a la instancia XBRL del paquete; los textos, como se escribieron.
        Using paquete = File.OpenRead(Directory.GetFiles(Path.Combine(deposito, "Presentacion"), "*.zip").Single())
            Dim instancia = Text.Encoding.UTF8.GetString(Comprimir.DescomprimirEnMemoria(paquete)("DEPOSITO.XBRL"))
            ' Worked values: "1.500" becomes 1500, and "1.500,50" becomes 1500.50. The text keys
            ' keep "3.141" and "12.05.2025" as written.
            Assert.Contains(">1500</p:TotalActivo>", instancia)
            Assert.Contains(">1500.50</p:ActivoNoCorriente>", instancia)
            Assert.Contains(">3.141</p:DescripcionActividad>", instancia)
            Assert.Contains(">12.05.2025</p:OtraInformacionMemoria>", instancia)
        End Using
        Dim salida = Path.Combine(_carpeta, "salida")
        ' Both orders accept 0 or 1, so a run that only gives warnings still passes.
        Assert.InRange(Ejecuta("/TERMINARENVIO", "/NOMBRE:DEP1", dir, "/DIRSALIDA:" & salida, err), 0, 1)
        Assert.True(File.Exists(Path.Combine(deposito, "Presentacion", "Presentado.txt")))
        Dim salidaEnvio = Path.Combine(_carpeta, "envio")
        Assert.InRange(Ejecuta("/ENVIAR", "/NOMBRE:DEP1", dir, "/DIRSALIDA:" & salidaEnvio, err), 0, 1)
        Assert.NotEmpty(Directory.GetFiles(salidaEnvio))

        ' /ABRIR deja abierta la ventana principal con el depósito hasta que el usuario la cierra.
        Using p = Arranca({"/ABRIR", "/NOMBRE:DEP1", dir, err})
            ' Still running after 30000 ms means the window stayed open; the kill ends it so the
            ' folder can be deleted later.
            Assert.False(p.WaitForExit(30000))
            p.Kill()
        End Using
        Assert.Empty(Errores())

        ' Deleting removes the deposit folder. A second BORRAR on the now missing deposit ends
        ' with 1, not 2.
        Assert.Equal(0, Ejecuta("/BORRAR", "/NOMBRE:DEP1", dir))
        Assert.False(Directory.Exists(deposito))
        Assert.Equal(1, Ejecuta("/BORRAR", "/NOMBRE:DEP1", dir))
    End Sub

    <Fact>
    Public Sub UnDepositoSinDenominacionNoPasaLaValidacionYNoSeAbre()
        Dim dir = "/DIRTRABAJO:" & _carpeta, err = "/ERRORES:" & _errores
        ' A deposit with an empty denomination still loads with 0; the problem only shows when
        ' validating.
        Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:DEP2", dir, "/DATOSENTRADA:" & Zip("DEP2", ""), err))
        Assert.Equal(2, Ejecuta("/VALIDAR", "/NOMBRE:DEP2", dir, err))
        ' Only one line needs to end with this text; other validation lines may also appear.
        Assert.Contains(Errores(), Function(l) l.EndsWith("O2 - FALTA LA DENOMINACIÓN SOCIAL"))
        Assert.Equal(2, Ejecuta("/GENERARGRAFOTR", "/NOMBRE:DEP2", dir, err))
        ' The graph order is also refused, with a single 206 line.
        Assert.StartsWith("206 | ", Errores().Single())
        Assert.Equal(1, Ejecuta("/ABRIR", "/NOMBRE:NOEXISTE", dir, err))
        ' The message holds the full deposit path built from the work directory and the name.
        Assert.Equal("116 | El directorio " & Path.Combine(_carpeta, "NOEXISTE") & " no existe.", Errores().Single())
    End Sub

    <Fact>
    Public Sub UnDepositoQueNoSePuedeLeerTerminaCon2SinEsperarANadie()
        Directory.CreateDirectory(Path.Combine(_carpeta, "DEP5"))
        ' The XML is cut off after its first tag, so reading it throws.
        File.WriteAllText(Path.Combine(_carpeta, "DEP5", "DEPOSITO.XML"), "<DEPOSITO")
        ' The run must end on its own with 2. Without that, Ejecuta would hit its five-minute
        ' timeout and throw.
        Assert.Equal(2, Ejecuta("/VALIDAR", "/NOMBRE:DEP5", "/DIRTRABAJO:" & _carpeta, "/ERRORES:" & _errores))
        Assert.Contains("XmlException", _salida)
    End Sub

    <Fact>
    Public Sub LaPresentacionYLaSubsanacionCompruebanSusDatosAntesDeEnviar()
        Dim salida = "/DIRSALIDA:" & _carpeta, err = "/ERRORES:" & _errores
        Dim zipInexistente = "/ZIP:" & Path.Combine(_carpeta, "no.zip")
        ' A ZIP path that does not exist is caught before anything is sent; the error file header
        ' still names the order.
        Assert.Equal(2, Ejecuta("/PRESENTACIONTELEMATICA", zipInexistente, salida, err))
        Assert.Contains("Operación: PRESENTACIONTELEMATICA", File.ReadAllLines(_errores))
        Assert.Equal("226 | ZIP no encontrado.", Errores().Single())

        Dim zipDeposito = "/ZIP:" & Zip("DEP3", "Empresa de prueba")
        ' The ZIP is valid, but exercise 1999 is rejected with 231, and the header records the
        ' entry number.
        Assert.Equal(2, Ejecuta("/SUBSANACIONTELEMATICA", zipDeposito, salida, err, "/EJERENTRADA:1999", "/NUMENTRADA:12"))
        Assert.Contains("Número de entrada: 12", File.ReadAllLines(_errores))
        Assert.StartsWith("231 | El ejercicio de entrada debe estar entre", Errores().Single())
    End Sub

    ' Presentación telemática con un certificado instalado con certmgr: la ventana de RalvaRia lo ofrece y, elegido con
    ' el teclado para los ficheros y para el envío, la presentación pasa a la confirmación del envío.
    <Fact>
    Public Sub LaPresentacionTelematicaOfreceElCertificadoInstalado()
        ' A local presentation stub on port 8070 with one subscriber; it is started inside the Try
        ' so the Finally always stops it.
        Dim servicio As New ServicioPresentacion.Servicio(8070, New ServicioPresentacion.Abonado("00000000T", "Ana", "Ruiz", ""))
        Dim presentante As New Dictionary(Of String, String) From {{"8081001", "28001"}, {"1025", "28001"}, {"8081010", "ABC"},
            {"1022", "Administrador"}, {"1023", "Administrador único"}, {"1024", "ana@prueba.es"}}
        ' Disposing the certificate happens after the stub is stopped, once the batch has been
        ' killed.
        Using certificado As New CertificadoInstalado("CN=Firmante de Prueba, SERIALNUMBER=00000000T")
            Try
                servicio.Iniciar()
                Using p = Arranca({"/PRESENTACIONTELEMATICA", "/ZIP:" & Zip("DEP4", "Empresa de prueba", presentante), "/DIRSALIDA:" & _carpeta, "/ERRORES:" & _errores})
                    Try
                        ' Esperar returns a nonzero handle once a window whose title contains
                        ' "Selecci" appears, waiting at most 120.
                        Dim seleccion = TecladoX11.Esperar("Selecci", 120)
                        Assert.NotEqual(IntPtr.Zero, seleccion)
                        ' The one-second pause comes before the keys are sent to the window just
                        ' found.
                        Threading.Thread.Sleep(1000)
                        TecladoX11.Pulsar(seleccion, TecladoX11.Abajo, TecladoX11.Tabulador, TecladoX11.Abajo, TecladoX11.Tabulador, TecladoX11.Espacio)
                        Assert.NotEqual(IntPtr.Zero, TecladoX11.Esperar("Confirmaci", 60))
                    Finally
                        ' Killing in Finally keeps a failed assertion from leaving the batch
                        ' running.
                        If Not p.HasExited Then p.Kill()
                    End Try
                End Using
            Finally
                servicio.Detener()
            End Try
        End Using
    End Sub

End Class
