/*
 * Builds a D2 deposit ZIP on disk and checks that Lector extracts its TR content. It returns the
 * company's tax id and year with an empty message, and replaces personal names and documents with
 * numbered placeholders when asked. Years before the TR minimum are refused with null and a
 * message.
 */
using System.Collections.Generic;
using System.IO;
using BradeTo.D2.Comunes.DataSets;
using BradeTo.D2.Utiles;
using Galvelor.GARRATRA.Zip;
using Xunit;

namespace BradeTo.GrafosTR.LectorDepositos.Tests
{
    public class LectorTests
    {
        // ZIP de un depósito D2 Normal con su clave de versión (metadatos 4.0) y las claves de un titular real.
        static string Deposito(int ejercicio)
        {
            var info = new ClavesD2Persistencia.InfoClavesD2 { CIF = "B12345674", RazonSocial = "Empresa SA", TipoCuestionario = "Normal", EjercicioDepos = ejercicio };
            // The version key holds the encrypted JSON of a ClaveVersion built from a key list,
            // metadata version "4.0" and type "Normal". The tax id and year set above are what the
            // reader reports back through its out parameters.
            info.Claves = new Dictionary<string, string> {
                ["1010"] = "B12345674", ["1020"] = "Empresa SA", ["8080829"] = "1",
                ["8081220"] = new ClaveVersion("C1010-B12345674;C1020-Empresa SA;C1101-;C1102-;C11019-;C11029-;C8081010-;", "4.0", 1, "Normal").JsonCifrado,
                ["8230001"] = "García López, Juan", ["8230004"] = "12345678Z", ["8230008"] = "30",
                ["8230201"] = "12345678Z", ["8230203"] = "HOLDING SL", ["8230206"] = "B12345674" };
            var xml = new MemoryStream();
            ClavesD2Persistencia.GenerarXML(info, true, true).Save(xml);
            string zip = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".zip");
            // A random file name on each call keeps the three deposits of the test apart. The
            // single XML entry is compressed at level 9.
            File.WriteAllBytes(zip, MemoryZip.Comprime(new Dictionary<string, byte[]> { ["deposito.XML"] = xml.ToArray() }, 9));
            return zip;
        }

        [Fact]
        public void ContenidoTRDeUnDepositoSeLeeYSeAnonimiza()
        {
            var xml = Lector.DameContenidoTRDeZip(Deposito(2025), true, out string nif, out int ejercicio, out string mensaje);
            Assert.Equal("", mensaje);
            Assert.Equal(("B12345674", 2025), (nif, ejercicio));
            // The returned XML is parsed with the same persistence class that wrote it, to read
            // its keys back.
            var claves = ClavesD2Persistencia.ConsultarXML(xml, true).Claves;
            Assert.Equal("PERSONA_1", claves["8230001"]);
            Assert.Equal("DOC_1", claves["8230004"]);
            Assert.Equal("DOC_1", claves["8230201"]);       // el mismo documento, el mismo sustituto
            Assert.Equal("B12345674", claves["8230206"]);   // un CIF queda
            // Percentages pass through anonymization unchanged.
            Assert.Equal("30", claves["8230008"]);

            // Sin anonimizar, los datos tal cual; un ejercicio anterior al mínimo de la TR no se trata.
            xml = Lector.DameContenidoTRDeZip(Deposito(2025), false, out nif, out ejercicio, out mensaje);
            Assert.Equal("García López, Juan", ClavesD2Persistencia.ConsultarXML(xml, true).Claves["8230001"]);
            // For 2021 the reader returns null and explains through mensaje; the minimum of 2022
            // appears in that text.
            Assert.Null(Lector.DameContenidoTRDeZip(Deposito(2021), true, out nif, out ejercicio, out mensaje));
            Assert.Equal("Ejercicio 2021 no tratable, debe ser superior o igual a 2022", mensaje);
        }
    }
}
