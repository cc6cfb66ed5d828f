/*
 * Runs the batch client's executable under Mono, one process per command, and checks exit codes,
 * the numbered lines of the error file, standard output and the files left in a per-test temporary
 * folder. The constructor creates that folder, publishes a version file and starts a
 * ControlVersiones.Servicio on the port taken from the executable's own configuration; Dispose
 * stops the service and deletes the folder. Arranca builds and starts the process, Ejecuta waits
 * for it and stores its output in salida, and Zip packs input archives from keys based on
 * ClavesCorrectas. Within a test the commands share one form name, so their order matters: each
 * step reads what the previous one left in the working folder.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Bradeto.IURE.Comunes.DataSets;
using Bradeto.IURE.Utiles;
using Xunit;

namespace Bradeto.IURE.ClienteBatch.Tests
{
    /// <summary>
    /// Cada orden del batch como la ejecutan sus usuarios: el exe con Mono y sus parámetros /CLAVE:valor, con la
    /// comprobación de versión contra el sustituto de stubs/ControlVersiones en la URL de su configuración.
    /// </summary>
    public class ClienteBatchTests : IDisposable
    {
        /// <summary>
        /// Resolved five levels up from the test binaries to the sibling project's Debug net48
        /// output, so that build must exist, with its .config beside it for the constructor.
        /// </summary>
        private static readonly string Exe = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
            "..", "..", "..", "..", "..", "008_BradetoIUREClienteBatch", "src", "bin", "Debug", "net48", "Bradeto.IURE.ClienteBatch.exe"));

        /// <summary>
        /// xUnit creates a new instance for each test, so every fact gets its own folder, service
        /// and error file.
        /// </summary>
        private readonly string carpeta = Path.Combine(Path.GetTempPath(), "IUREBatch_" + Guid.NewGuid().ToString("N"));
        private readonly string trabajo, errores;
        private readonly ControlVersiones.Servicio servicio;
        /// <summary>
        /// Standard output of the last Ejecuta call, overwritten on each call; tests search it for
        /// the name of a missing parameter.
        /// </summary>
        private string salida;

        public ClienteBatchTests()
        {
            trabajo = Path.Combine(carpeta, "trabajo");
            errores = Path.Combine(carpeta, "errores.txt");
            Directory.CreateDirectory(carpeta);
            string versiones = Path.Combine(carpeta, "versiones.txt");
            // La versión publicada es la del programa: ningún aviso de versión.
            File.WriteAllText(versiones, "IURE=1.0.0.0");
            // Only the port of the urlVersionesHtml setting is used, so the service listens where
            // the executable will ask; First throws if the setting is absent.
            string url = XDocument.Load(Exe + ".config").Descendants("setting").First(s => (string)s.Attribute("name") == "urlVersionesHtml").Value;
            servicio = new ControlVersiones.Servicio(new Uri(url).Port, versiones);
            servicio.Iniciar();
        }

        public void Dispose()
        {
            servicio.Detener();
            // The recursive delete also removes the working folder, the generated ZIPs and
            // everything written under HOME.
            Directory.Delete(carpeta, true);
        }

        /// <summary>Arranca el batch en su carpeta (donde están los metadatos), con los datos de aplicación en la carpeta de la prueba.</summary>
        private Process Arranca(string[] args)
        {
            // Every argument and the executable path are quoted, so paths containing spaces stay
            // single arguments; mono must be on PATH.
            ProcessStartInfo psi = new ProcessStartInfo("mono", "\"" + Exe + "\" " + string.Join(" ", args.Select(a => "\"" + a + "\"")))
            {
                // Standard output must be redirected for Ejecuta to read it.
                UseShellExecute = false, RedirectStandardOutput = true, WorkingDirectory = Path.GetDirectoryName(Exe)
            };
            // Mono's path mapping makes file lookups tolerant of case and separator differences.
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            // Points HOME at the test folder so the application data the program writes under the
            // user's home stays inside carpeta.
            psi.EnvironmentVariables["HOME"] = carpeta;
            return Process.Start(psi);
        }

        private int Ejecuta(params string[] args)
        {
            using (Process p = Arranca(args))
            {
                // Reading starts before waiting so a full output pipe cannot block the child while
                // the test blocks on WaitForExit.
                var lectura = p.StandardOutput.ReadToEndAsync();
                // 300000 ms is five minutes; on timeout the process is killed and the arguments go
                // into the exception message.
                if (!p.WaitForExit(300000)) { p.Kill(); throw new TimeoutException(string.Join(" ", args)); }
                salida = lectura.Result;
                return p.ExitCode;
            }
        }

        /// <summary>Las líneas "NNN | texto" del fichero de errores, tras la cabecera.</summary>
        private string[] Errores()
        {
            // Keeps lines with a three-digit code and " | " at positions 3 to 5, e.g. "213 |
            // Clave..."; header lines such as "Operación: CARGAR" fail that check.
            return File.ReadAllLines(errores).Where(l => l.Length > 6 && l.Substring(3, 3) == " | ").ToArray();
        }

        /// <summary>Un ZIP como el que cargan los usuarios: FORMULARIO.XML con la cabecera y las claves, y los documentos dados.</summary>
        private string Zip(Dictionary<string, string> claves, params string[] documentos)
        {
            // These header values show up in the presentation file names, e.g.
            // 00028B123456742026ATR, together with key 8081001.
            Persistencia.InfoFormulario info = new Persistencia.InfoFormulario
            {
                CIF = "B12345674", RazonSocial = "Sociedad", Descripcion = "Prueba", TipoCuestionario = "ATR", SubtipoCuestionario = "ATR",
                IdiomaCuestionario = "Castellano", Ejercicio = 2026, EjercicioMetadatos = 2026, Version = "1.0", Claves = claves
            };
            string ruta = Path.Combine(carpeta, Guid.NewGuid().ToString("N") + ".zip");
            using (MemoryStream xml = new MemoryStream())
            using (FileStream destino = File.Create(ruta))
            {
                // The position is reset after saving so the compressor reads the XML from its
                // start.
                Persistencia.GenerarXML(info, true, false).Save(xml);
                xml.Position = 0;
                // Each document holds one byte, 65; only the names matter. A repeated name makes
                // ToDictionary throw, and a document called FORMULARIO.XML would collide with the
                // Add below.
                Dictionary<string, Stream> entradas = documentos.ToDictionary(d => d, d => (Stream)new MemoryStream(new byte[] { 65 }));
                entradas.Add("FORMULARIO.XML", xml);
                Comprimir.ComprimirEnMemoria(entradas, 9, destino);
            }
            return ruta;
        }

        private static Dictionary<string, string> ClavesCorrectas()
        {
            // The minimal keys with which CARGAR exits with 0 and no error lines, as
            // AbrirMuestraElFormulario relies on.
            return new Dictionary<string, string> { { "1010", "B12345674" }, { "1020", "Sociedad" }, { "1024", "28001" }, { "8081001", "28" }, { "8080827", "0" } };
        }

        [Fact]
        public void CargaValidaPregeneraTerminaYBorraUnFormulario()
        {
            string dir = "/DIRTRABAJO:" + trabajo, err = "/ERRORES:" + errores;
            // Con un documento, OTROS01.txt, que toma el nombre de su clave, y dos titulares reales por capital.
            Dictionary<string, string> claves = ClavesCorrectas();
            // The value of key 8081011 becomes the stored name of OTROS01.txt, giving Acta.txt.
            claves.Add("8081011", "Acta");
            claves["8080827"] = "1";
            claves.Add("8080829", "1");
            // Each owner uses three keys from its first one: name at +0, identifier at +3,
            // percentage at +7; for 8230001 that is 8230001, 8230004 and 8230008.
            foreach (var titular in new[] { new[] { "8230001", "GARCIA LOPEZ, JUAN", "12345678Z", "30" }, new[] { "8230011", "RUIZ PEREZ, ANA", "87654321X", "40" } })
            {
                int primera = int.Parse(titular[0]);
                claves.Add(titular[0], titular[1]);
                claves.Add((primera + 3).ToString(), titular[2]);
                claves.Add((primera + 7).ToString(), titular[3]);
            }
            Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:F1", "/DATOSENTRADA:" + Zip(claves, "OTROS01.txt"), err, dir));
            Assert.Empty(Errores());
            Assert.Contains("Operación: CARGAR", File.ReadAllText(errores));
            // Acta.txt is the only file there, so the document was renamed from its key and kept
            // its extension.
            Assert.Equal(new[] { Path.Combine(trabajo, "F1", "Otros Documentos", "Acta.txt") }, Directory.GetFiles(Path.Combine(trabajo, "F1", "Otros Documentos")));
            System.Xml.XmlDocument cargado = new System.Xml.XmlDocument();
            cargado.Load(Path.Combine(trabajo, "F1", "FORMULARIO.XML"));
            Dictionary<string, string> guardadas = Persistencia.ConsultarXML(cargado, true).Claves;
            // Key 8080814 was not among the inputs, yet it must read back as "1" once the form is
            // loaded.
            Assert.Equal(new[] { "1", "Acta", "GARCIA LOPEZ, JUAN", "RUIZ PEREZ, ANA" }, new[] { guardadas["8080814"], guardadas["8081011"], guardadas["8230001"], guardadas["8230011"] });

            Assert.Equal(0, Ejecuta("/VALIDAR", "/NOMBRE:F1", err, dir));
            Assert.Empty(Errores());

            string presentacion = Path.Combine(trabajo, "F1", "Presentacion");
            Assert.Equal(0, Ejecuta("/PREGENERAR", "/NOMBRE:F1", err, dir));
            // Ordinal sorting makes the comparison independent of the order in which the file
            // system lists entries.
            Assert.Equal(new[] { "00028B123456742026ATR.Huella.pdf", "00028B123456742026ATR.HuellaCertificado.pdf.previo", "00028B123456742026ATR.InstanciaHuella.pdf.previo",
                "00028B123456742026ATR.zip.previo", "FORMULARIO.XML.previo", "Huella.txt" }, Directory.GetFiles(presentacion).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal));

            string certificado = Path.Combine(carpeta, "certificado.pdf");
            // The pregenerated Huella.pdf is reused as the certificate PDF that TERMINARENVIO
            // expects.
            File.Copy(Path.Combine(presentacion, "00028B123456742026ATR.Huella.pdf"), certificado);
            string envio = Path.Combine(carpeta, "envio");
            Assert.Equal(0, Ejecuta("/TERMINARENVIO", "/NOMBRE:F1", err, dir, "/DIRSALIDA:" + envio, "/PDFCERTIFICADO:" + certificado));
            Assert.Equal(new[] { "00028B123456742026ATR.HuellaCertificado.pdf", "00028B123456742026ATR.zip" }, Directory.GetFiles(envio).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal));
            // Finishing the submission empties the presentation folder after writing the two files
            // into envio.
            Assert.Empty(Directory.GetFiles(presentacion));

            // El agente IURE recibe el depósito enviado: su grafo TR tiene los dos titulares.
            string imagenes = Directory.CreateDirectory(Path.Combine(carpeta, "imagenes")).FullName, erroresDocs = "", errorAgente = "";
            // Both ref strings collect errors; an empty errorAgente means the deposit was
            // processed, and its text is the assertion message otherwise.
            new BradeTo.RD2.ProcesoIURE.Agente().RasterizarDeposito(Path.Combine(envio, "00028B123456742026ATR.zip"), "", imagenes, ref erroresDocs, ref errorAgente);
            Assert.True(errorAgente == "", errorAgente);
            iTextSharp.text.pdf.PdfReader grafo = new iTextSharp.text.pdf.PdfReader(Path.Combine(imagenes, "GrafoTR.pdf"));
            string informe = string.Concat(Enumerable.Range(1, grafo.NumberOfPages).Select(n => System.Text.Encoding.GetEncoding(1252).GetString(grafo.GetPageContent(n))));
            // Sin país, tipo de documento ni fecha de nacimiento, el informe lista lo que falta de cada titular.
            Assert.Contains("Persona física 12345678Z", informe);
            Assert.Contains("Persona física 87654321X", informe);

            // BORRAR needs no /ERRORES; its success is judged by the form folder disappearing.
            Assert.Equal(0, Ejecuta("/BORRAR", "/NOMBRE:F1", dir));
            Assert.False(Directory.Exists(Path.Combine(trabajo, "F1")));
        }

        [Fact]
        public void AvisosErroresYParametrosQueFaltan()
        {
            string dir = "/DIRTRABAJO:" + trabajo, err = "/ERRORES:" + errores;
            // Sin código postal: validación recomendada incumplida (aviso, código 1); una clave que el formulario no tiene, no cargada.
            Dictionary<string, string> claves = ClavesCorrectas();
            claves.Remove("1024");
            claves.Add("9999999", "x");
            // Exit code 1 means warnings only: the unknown key is reported, yet the form is still
            // created.
            Assert.Equal(1, Ejecuta("/CARGAR", "/NOMBRE:F2", "/DATOSENTRADA:" + Zip(claves), err, dir));
            Assert.Equal(new[] { "213 | Clave no importada 9999999 - La clave no existe en el formulario." }, Errores());
            // Loading the same name again fails with 2, and the error file holds only this run's
            // lines.
            Assert.Equal(2, Ejecuta("/CARGAR", "/NOMBRE:F2", "/DATOSENTRADA:" + Zip(claves), err, dir));
            Assert.Equal(new[] { "210 | Formulario existente (deberá borrarse antes)." }, Errores());
            Assert.Equal(1, Ejecuta("/VALIDAR", "/NOMBRE:F2", err, dir));
            Assert.Equal(new[] { "101 | R1: Falta el código postal del domicilio social" }, Errores());
            // The error file is passed only as an existing file for PDFCERTIFICADO; the run fails
            // because PREGENERAR never ran for F2.
            Assert.Equal(2, Ejecuta("/TERMINARENVIO", "/NOMBRE:F2", err, dir, "/DIRSALIDA:" + carpeta, "/PDFCERTIFICADO:" + errores));
            Assert.Equal(new[] { "217 | No existen los ficheros de pregeneración." }, Errores());

            Assert.Equal(2, Ejecuta("/VALIDAR", "/NOMBRE:NoExiste", err, dir));
            Assert.Equal(new[] { "211 | Formulario no encontrado" }, Errores());
            // For a form that does not exist, BORRAR and ABRIR return 1, not the 2 that VALIDAR
            // returns.
            Assert.Equal(1, Ejecuta("/BORRAR", "/NOMBRE:NoExiste", dir));
            Assert.Equal(1, Ejecuta("/ABRIR", "/NOMBRE:NoExiste", dir));

            // Each call below leaves out one required parameter, expects 2 and finds that
            // parameter's name in standard output.
            Assert.Equal(2, Ejecuta("/CARGAR", "/NOMBRE:F3", err, dir));
            Assert.Contains("DATOSENTRADA", salida);
            Assert.Equal(2, Ejecuta("/VALIDAR", "/NOMBRE:F2", dir));
            Assert.Contains("ERRORES", salida);
            Assert.Equal(2, Ejecuta("/PREGENERAR", err, dir));
            Assert.Contains("NOMBRE", salida);
            Assert.Equal(2, Ejecuta("/TERMINARENVIO", "/NOMBRE:F2", err, dir, "/DIRSALIDA:" + carpeta));
            Assert.Contains("PDFCERTIFICADO", salida);
            Assert.Equal(2, Ejecuta("/BORRAR", dir));
            // Without the leading slash, NOMBRE:F2 does not count as the NOMBRE parameter.
            Assert.Equal(2, Ejecuta("/ABRIR", "NOMBRE:F2"));
            // An unknown command returns 1.
            Assert.Equal(1, Ejecuta("/OTRA"));
        }

        /// <summary>/ABRIR deja la ventana principal abierta con el formulario hasta que el usuario la cierra.</summary>
        [Fact]
        public void AbrirMuestraElFormulario()
        {
            Assert.Equal(0, Ejecuta("/CARGAR", "/NOMBRE:F4", "/DATOSENTRADA:" + Zip(ClavesCorrectas()), "/ERRORES:" + errores, "/DIRTRABAJO:" + trabajo));
            using (Process p = Arranca(new[] { "/ABRIR", "/NOMBRE:F4", "/DIRTRABAJO:" + trabajo }))
            {
                // Still running after 20 seconds means the window stayed open; the process is then
                // killed so the test ends.
                Assert.False(p.WaitForExit(20000));
                p.Kill();
            }
        }
    }
}
