/*
 * Checks that the PDF generators produce the expected pages: a TR report from a loaded and
 * processed ownership graph plus one TR page image, and a group report with no extra pages. Tiff
 * builds the page image byte by byte, and TextoPagina reads a page's raw content stream, so the
 * assertions look for literal text and operators in that stream.
 */
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using BradeTo.GrafosTR.Desposito2InfoTR;
using iTextSharp.text.pdf;
using Xunit;

namespace BradeTo.GrafosTR.InfoTR2PDF.Tests
{
    public class InfoTR2PdfTests
    {
        // Página TR en gris de 8 bits sin comprimir, con su resolución (libgdiplus no la escribe al guardar un TIFF)
        static byte[] Tiff(int ancho, int alto, int ppp)
        {
            var ms = new MemoryStream();
            var w = new BinaryWriter(ms);
            w.Write(new byte[] { 0x49, 0x49, 42, 0 }); w.Write(8);
            // The layout follows from the writes: an 8-byte header, then the entry table at offset
            // 8 with a 2-byte count (to 10), eleven 12-byte entries (to 142) and a 4-byte zero for
            // the next table (to 146). Two 8-byte fractions ppp/1 follow at 146 and 154, and the
            // pixels start at 162. Those three offsets are values in this table, so adding or
            // removing an entry moves each of them by 12.
            var entradas = new (short tag, short tipo, int valor)[]
            {
                (256, 3, ancho), (257, 3, alto), (258, 3, 8), (259, 3, 1), (262, 3, 1), (273, 4, 162),
                (278, 3, alto), (279, 4, ancho * alto), (282, 5, 146), (283, 5, 154), (296, 3, 2)
            };
            w.Write((short)entradas.Length);
            // Each entry is the tag, the type, a count of 1 and the value in four bytes, which is
            // the 12 bytes the offsets above assume.
            foreach (var (tag, tipo, valor) in entradas) { w.Write(tag); w.Write(tipo); w.Write(1); w.Write(valor); }
            w.Write(0); w.Write(ppp); w.Write(1); w.Write(ppp); w.Write(1);
            // All-zero pixel data, one byte per pixel, as the byte-count entry ancho * alto
            // declares.
            w.Write(new byte[ancho * alto]);
            return ms.ToArray();
        }

        /// <summary>
        /// Decodes the page content stream with code page 1252 so accented report text such as
        /// "Reputación" can be matched as written.
        /// </summary>
        static string TextoPagina(PdfReader pdf, int pagina) => Encoding.GetEncoding(1252).GetString(pdf.GetPageContent(pagina));

        [Fact]
        public void GeneraElInformeTRConElGrafoLosDefectosYLasPaginasTR()
        {
            // Set before loading, because the keys carry dates that are read with the current
            // culture.
            CultureInfo.CurrentCulture = new CultureInfo("es-ES");
            // Titular real con el 30% directo y el 70% de HOLDING SL (35% de la declarante); declara un indirecto erróneo
            var info = new InfoParticipacionesTR();
            // The declared indirect share "40" differs from the chain 70% × 35% = 24.5, and that
            // difference is the defect the second page names.
            info.LlenarInfo(new Dictionary<string, string>
            {
                ["8080829"] = "1", ["8234002"] = "15/03/2024", ["1020"] = "DECLARANTE SA", ["1010"] = "A58818501",
                ["8230001"] = "GARCIA LOPEZ, JUAN", ["8230004"] = "12345678Z", ["8230008"] = "30", ["8230009"] = "40",
                ["8230201"] = "12345678Z", ["8230203"] = "HOLDING SL", ["8230206"] = "B12345674",
                ["8231001"] = "12345678Z", ["8231002"] = "12345678Z", ["8231003"] = "B12345674", ["8231004"] = "70",
                ["8231011"] = "12345678Z", ["8231012"] = "B12345674", ["8231013"] = "A58818501", ["8231014"] = "35",
            }, 2023);
            info.ProcesaGrafo();
            byte[] tiff = Tiff(170, 220, 100);

            // One TIFF in the list becomes one page. At 100 ppp its 170 pixels give a page 170 ×
            // 72 / 100 = 122.4 points wide, which the last assertion checks to one decimal.
            byte[] contenido = InfoTR2Pdf.GeneraPDF(info, new List<byte[]> { tiff });
            // Overwrites the same file in the temporary folder on each run; the assertions read
            // the bytes in memory, not that file.
            File.WriteAllBytes(Path.Combine(Path.GetTempPath(), "GrafoTR.pdf"), contenido);

            var pdf = new PdfReader(contenido);
            Assert.Equal(3, pdf.NumberOfPages);   // datos y grafo, defectos, página TR
            string texto = TextoPagina(pdf, 1);
            Assert.Contains("Sociedad: DECLARANTE SA", texto);
            Assert.Contains("Fecha Reputación Cambio de Datos: 15/03/2024", texto);
            Assert.Contains("Se han detectado defectos", texto);
            Assert.Contains(" Do", texto);   // el grafo
            texto = TextoPagina(pdf, 2);
            Assert.Contains("Lista de defectos detectados", texto);
            // The defect text quotes the declared value and the holder's name exactly as they were
            // loaded.
            Assert.Contains("participación indirecta 40 del Titular Real GARCIA LOPEZ, JUAN", texto);
            Assert.Equal(170 * 72 / 100f, pdf.GetPageSize(3).Width, 1);
        }

        [Fact]
        public void GeneraElInformeDelGrupo()
        {
            var grupo = new InfoParticipacionesGrupo();
            grupo.LlenarInfo(new Dictionary<string, string>
            {
                ["1020"] = "DOMINANTE SA", ["1010"] = "A58818501", ["1009"] = "LEI-DOMINANTE",
                ["8240001"] = "A58818501", ["8240002"] = "LEI-DOMINANTE", ["8240003"] = "DOMINANTE SA",
                ["8240007"] = "B12345674", ["8240008"] = "LEI-FILIAL", ["8240009"] = "FILIAL SL", ["8240010"] = "80",
            });
            // An empty page list gives a one-page report, with the data and the graph together.
            var pdf = new PdfReader(InfoGrupo2Pdf.GeneraPDF(grupo, new List<byte[]>()));
            Assert.Equal(1, pdf.NumberOfPages);
            string texto = TextoPagina(pdf, 1);
            Assert.Contains("Datos Informe", texto);
            // " Do" is the content-stream operator that paints an XObject, here the group graph.
            Assert.Contains(" Do", texto);
        }
    }
}
