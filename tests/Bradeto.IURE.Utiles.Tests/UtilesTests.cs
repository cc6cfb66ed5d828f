/*
 * Tests the Bradeto.IURE.Utiles helpers in isolation. It covers copying imported attachments with
 * name and extension checks, finding the latest metadata exercise, and reading the versions page
 * from a local HttpListener. It also covers persisting application data, in-memory ZIP and Base64
 * compression, envio info serialization, SHA-256 digests and attachment validation for JPEG, TIFF,
 * PDF and text. Each test works in its own GUID folder under the temp directory, created by
 * NuevaCarpeta. Jpeg builds test images with a chosen resolution by patching the JFIF header
 * bytes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml;
using Bradeto.IURE.Dominios;
using Galvelor.GARRATRA.Tiff;
using Xunit;

namespace Bradeto.IURE.Utiles.Tests
{
    public class UtilesTests
    {
        private static string NuevaCarpeta()
        {
            // A GUID name keeps every call separate, so tests never share files.
            string ruta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(ruta);
            return ruta;
        }

        /// <summary>
        /// JPEG con la resolución en la cabecera JFIF, como los de un escáner (libgdiplus no la escribe).
        /// </summary>
        private static byte[] Jpeg(int ppp)
        {
            using (Bitmap bmp = new Bitmap(200, 100))
            using (MemoryStream ms = new MemoryStream())
            {
                // The encoder output must start with the JFIF APP0 segment for the fixed offsets
                // below to hit the density fields.
                bmp.Save(ms, ImageFormat.Jpeg);
                byte[] datos = ms.ToArray();
                // In a JFIF header, byte 13 is the density unit (1 means dots per inch), and bytes
                // 14–15 and 16–17 are the X and Y density as big-endian 16-bit values.
                datos[13] = 1;
                // Splits ppp into high and low bytes for both axes; for example, 400 gives 1 and
                // 144, and 96 gives 0 and 96.
                datos[14] = datos[16] = (byte)(ppp >> 8);
                datos[15] = datos[17] = (byte)ppp;
                return datos;
            }
        }

        [Fact]
        public void FicherosImportadosYEjercicioDeMetadatos()
        {
            string carpeta = NuevaCarpeta();
            List<Warning> avisos = new List<Warning>();
            Ficheros.CopiarFichero(carpeta, "OTROS1.txt", Encoding.UTF8.GetBytes("hola"), "TXT;PDF", avisos);
            // The "../" name would write outside the folder, and the .exe extension is not in
            // "TXT;PDF", so both copies are rejected with a warning.
            Ficheros.CopiarFichero(carpeta, "../OTROS2.txt", Encoding.UTF8.GetBytes("fuera"), "TXT;PDF", avisos);
            Ficheros.CopiarFichero(carpeta, "OTROS3.exe", new byte[] { 1 }, "TXT;PDF", avisos);
            Assert.Equal("hola", File.ReadAllText(Path.Combine(carpeta, "OTROS1.txt")));
            // Only the valid attachment exists in the folder, and nothing was written to the
            // parent folder.
            Assert.Equal(new[] { "OTROS1.txt" }, Array.ConvertAll(Directory.GetFiles(carpeta), Path.GetFileName));
            Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(carpeta), "OTROS2.txt")));
            Assert.Equal(2, avisos.FindAll(w => w.Codigo == 102).Count);

            // El último ejercicio es el de la carpeta más reciente con claves del tipo.
            foreach (string f in new[] { "Metadatos2025/Claves_ATR_2025.alviLia", "Metadatos2026/Claves_ATR_2026.alviLia", "Metadatos2027/Claves_CBB_2027.alviLia" })
            {
                Directory.CreateDirectory(Path.Combine(carpeta, Path.GetDirectoryName(f)));
                // The files are left empty, so the choice in the next assertion depends only on
                // folder and file names.
                File.WriteAllText(Path.Combine(carpeta, f), "");
            }
            // Metadatos2027 only has CBB keys, so for ActTR the latest exercise is 2026.
            Assert.Equal(2026, Metadatos.DameUltimoEjercicioMetadatos(carpeta, TipoFormulario.enumTipoFormulario.ActTR));
        }

        [Fact]
        public void ComprobacionDeVersionContraLaPaginaDeVersiones()
        {
            HttpListener servidor = new HttpListener();
            // A random port between 20000 and 39999 keeps test runs from sharing a fixed port.
            int puerto = new Random().Next(20000, 40000);
            servidor.Prefixes.Add("http://127.0.0.1:" + puerto + "/");
            servidor.Start();
            // The background thread serves exactly one request: a page with NAME=value paragraphs,
            // plus obligatoriedad and comentarios sections keyed by the same names.
            new Thread(() =>
            {
                HttpListenerContext ctx = servidor.GetContext();
                byte[] pagina = Encoding.UTF8.GetBytes("<html><body><p>D2=9.9.9.9</p><p>IURE=1.2.3.4</p></body>" +
                    "<obligatoriedad><p>IURE=1</p></obligatoriedad><comentarios><p>IURE=Corrige la huella</p></comentarios></html>");
                ctx.Response.OutputStream.Write(pagina, 0, pagina.Length);
                ctx.Response.Close();
            }).Start();
            try
            {
                // Only the IURE entries are read; the D2 line must be ignored.
                VersionApp v = ControlVersiones.DameUltimaVersion("http://127.0.0.1:" + puerto + "/versiones.html", "1.2.3.0");
                Assert.Equal("1.2.3.4", v.Version);
                Assert.True(v.Obligatoria);
                Assert.Equal("Corrige la huella", v.Comentarios);
            }
            finally
            {
                // Stopped in finally so the listener is released even when an assertion fails.
                servidor.Stop();
            }
            Assert.False(ControlVersiones.EsUltimaVersion("1.2.3.0", "1.2.3.4"));
            Assert.False(ControlVersiones.EsUltimaVersion("1.2.9.9", "1.2.10.0"));
            Assert.True(ControlVersiones.EsUltimaVersion("1.3.0.0", "1.2.3.4"));
            // Equal versions count as the latest.
            Assert.True(ControlVersiones.EsUltimaVersion("1.2.3.4", "1.2.3.4"));

            // Los datos de la comprobación se guardan en la carpeta de datos del usuario, que admite escritura.
            string datos = NuevaCarpeta();
            // Redirecting XDG_DATA_HOME for the whole process sends ds.xml to datos/IURE instead
            // of the real user data folder.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", datos);
            DatosAplicacion.Cargar();
            // With no ds.xml present yet, Cargar leaves update checking on.
            Assert.True(DatosAplicacion.Dato.VerificarActualizaciones);
            DatosAplicacion.Dato.UltimaVersionWeb = "1.2.3.4";
            DatosAplicacion.Guardar();
            Assert.True(File.Exists(Path.Combine(datos, "IURE", "ds.xml")));
            DatosAplicacion.Cargar();
            Assert.Equal("1.2.3.4", DatosAplicacion.Dato.UltimaVersionWeb);
        }

        [Fact]
        public void CompresionEnMemoriaYDelCodigo2D()
        {
            XmlDocument xml = new XmlDocument();
            xml.LoadXml("<Esquema><Claves><Clave><Codigo>1010</Codigo></Clave></Claves></Esquema>");
            // Round trip: XML_Zip_B64 compresses and Base64-encodes, and reading entry
            // CODIGO2D.XML must give back identical OuterXml.
            Assert.Equal(xml.DocumentElement.OuterXml, Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeXml(Comprimir.XML_Zip_B64(xml), "CODIGO2D.XML").DocumentElement.OuterXml);

            MemoryStream zip = new MemoryStream();
            Comprimir.ComprimirEnMemoria(new Dictionary<string, Stream> { { "a.txt", new MemoryStream(new byte[] { 1, 2 }) }, { "b.txt", new MemoryStream(new byte[] { 3 }) } }, 9, zip);
            // A new stream built from ToArray starts at position 0, so the archive can be read
            // from the start.
            Dictionary<string, byte[]> ficheros = Comprimir.DescomprimirEnMemoria(new MemoryStream(zip.ToArray()));
            Assert.Equal(new byte[] { 1, 2 }, ficheros["a.txt"]);
            Assert.Equal(new byte[] { 3 }, ficheros["b.txt"]);
        }

        [Fact]
        public void InformacionDelEnvioYResumenSHA256()
        {
            string carpeta = NuevaCarpeta();
            string fichero = Path.Combine(carpeta, "ENVIO.XML");
            // Written to ENVIO.XML and read back, so each assertion checks that a field survived
            // serialization.
            new InfEnvio { Enviado = true, Referencia = "REF1", FechaEnvio = new DateTime(2026, 3, 1), PathZip = "x.zip", Subsanacion = true, EjerEntradaSubsanacion = 2025 }.Serializar(fichero);
            InfEnvio leido = InfEnvio.DesSerializar(fichero);
            Assert.True(leido.Enviado && leido.Subsanacion);
            Assert.Equal("REF1", leido.Referencia);
            Assert.Equal(new DateTime(2026, 3, 1), leido.FechaEnvio);
            Assert.Equal(2025, leido.EjerEntradaSubsanacion);

            File.WriteAllText(Path.Combine(carpeta, "abc.txt"), "abc");
            // WriteAllText uses UTF-8 without a BOM, so the file holds exactly the three bytes
            // "abc"; this and the next line check the same digest in Base64 and in uppercase hex.
            Assert.Equal("ungWv48Bz+pBQUDeXa4iI7ADYaOWF3qctBD/YfIAFa0=", CalculoSHA256.ObtnerSHA256Base64(Path.Combine(carpeta, "abc.txt")));
            Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", CalculoSHA256.ObtnerSHA256BinHex_Byte(Encoding.ASCII.GetBytes("abc")));
        }

        [Fact]
        public void ComprobacionDeLosFicherosAdjuntos()
        {
            string carpeta = NuevaCarpeta();
            string error = "";
            // Writes each sample under its file name and validates it; error is captured and keeps
            // the message from the last failed check.
            Func<string, byte[], bool> valido = (nombre, datos) =>
            {
                string ruta = Path.Combine(carpeta, nombre);
                File.WriteAllBytes(ruta, datos);
                return ValidacionFicheros.ArchivoValido(ruta, ref error);
            };
            Assert.True(valido("foto.jpg", Jpeg(96)), error);
            // Only the stated resolution differs from the accepted 96 ppp image, and the message
            // must mention 300.
            Assert.False(valido("grande.jpg", Jpeg(400)));
            Assert.Contains("300", error);

            // JPEG pasado a TIFF como lo hace el asistente de documentos.
            TIFFDocument doc = new TIFFDocument();
            doc.AddJpeg(Jpeg(96));
            // A JPEG wrapped in a TIFF must pass like the bare JPEG.
            Assert.True(valido("foto.tif", new TIFFWriter(doc).SalvaTIFF().ToArray()));

            MemoryStream pdf = new MemoryStream();
            iTextSharp.text.Document documento = new iTextSharp.text.Document();
            iTextSharp.text.pdf.PdfWriter.GetInstance(documento, pdf);
            documento.Open();
            documento.Add(new iTextSharp.text.Paragraph("Acta"));
            documento.Close();
            // A minimal PDF produced with iTextSharp is accepted; plain text with a .pdf extension
            // is rejected with a message mentioning PDF.
            Assert.True(valido("acta.pdf", pdf.ToArray()));
            Assert.False(valido("roto.pdf", Encoding.ASCII.GetBytes("no es un pdf")));
            Assert.Contains("PDF", error);
            Assert.True(valido("nota.txt", Encoding.ASCII.GetBytes("nota")));
            // Content is the same as nota.txt, so the .doc extension alone causes the rejection.
            Assert.False(valido("nota.doc", Encoding.ASCII.GetBytes("nota")));
            Assert.True(ValidacionFicheros.ExtensionValida("a.JPEG", "TXT;JPG;JPEG"));
            // The extension check ignores case, and only the last extension counts, so
            // "a.jpeg.exe" fails.
            Assert.False(ValidacionFicheros.ExtensionValida("a.jpeg.exe", "TXT;JPG;JPEG"));
        }
    }
}
