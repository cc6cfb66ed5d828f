/*
 * Tests the Formulario entity end to end on real folders under a per-run temporary directory.
 * FormularioXml builds a FORMULARIO.XML in memory through Persistencia from a fixed company header
 * plus the keys a test supplies. Zip packs named byte arrays into a new ZIP file. The tests load
 * from a folder or a ZIP, compute derived keys, check output file names, handle attached
 * documents, save and reload. Each assertion relies on the calls before it, because derived keys
 * and document changes exist only after the step that produces them.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Bradeto.IURE.Comunes.DataSets;
using Bradeto.IURE.Depuracion.Formularios.Cache;
using Bradeto.IURE.Dominios;
using Bradeto.IURE.Utiles;
using Xunit;

namespace Bradeto.IURE.Entidades.Tests
{
    public class FormularioTests
    {
        /// <summary>
        /// Shared by both tests and named with a GUID, so separate test runs never write into the
        /// same folder.
        /// </summary>
        private static readonly string dirTrabajo = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));

        /// <summary>
        /// Key codes are passed without a prefix, and the loaded Formulario reads them back with a
        /// "C" prefix, so "1020" is read as DameClave("C1020").
        /// </summary>
        private static byte[] FormularioXml(Dictionary<string, string> claves)
        {
            Persistencia.InfoFormulario info = new Persistencia.InfoFormulario
            {
                CIF = "B12345674", RazonSocial = "Sociedad", Descripcion = "Prueba", TipoCuestionario = "ATR", SubtipoCuestionario = "ATR",
                Ejercicio = 2026, EjercicioMetadatos = 2026, Version = "1.0", Claves = claves
            };
            // The XML goes to memory so the same bytes can be written straight to a folder or put
            // into a ZIP.
            MemoryStream ms = new MemoryStream();
            Persistencia.GenerarXML(info, true, false).Save(ms);
            return ms.ToArray();
        }

        private static string Zip(Dictionary<string, byte[]> ficheros)
        {
            // Each ZIP gets its own GUID name, so several archives in one test do not overwrite
            // each other; File.Create does not create folders, so dirTrabajo must already exist.
            string ruta = Path.Combine(dirTrabajo, Guid.NewGuid().ToString("N") + ".zip");
            // Each byte array becomes a stream keyed by its entry name and is compressed at level
            // 9.
            using (FileStream fs = File.Create(ruta))
                Comprimir.ComprimirEnMemoria(ficheros.ToDictionary(p => p.Key, p => (Stream)new MemoryStream(p.Value)), 9, fs);
            return ruta;
        }

        [Fact]
        public void CargaDeCarpetaClavesDerivadasNombresYGuardado()
        {
            string carpeta = Path.Combine(dirTrabajo, "Form1");
            // Directory.CreateDirectory also creates dirTrabajo, which the Zip helper needs to
            // exist.
            Directory.CreateDirectory(carpeta);
            File.WriteAllBytes(Path.Combine(carpeta, "FORMULARIO.XML"), FormularioXml(new Dictionary<string, string>
                { { "1010", "B12345674" }, { "1020", "Sociedad" }, { "8081001", "28" }, { "8081205", "8.001" }, { "8210002", "Ana" } }));

            Formulario f = new Formulario();
            Assert.True(f.Cargar(carpeta));
            List<ClaveNoImportadaEnFV> noCargadas = null;
            f.CargarFormulValor(false, ref noCargadas);
            Assert.Empty(noCargadas);
            Assert.Equal("Form1", f.Nombre);
            Assert.Equal(TipoFormulario.enumTipoFormulario.ActTR, f.Tipo);
            Assert.Equal("Sociedad", f.DameClave("C1020"));
            Assert.Null(f.DameClave("C99"));
            // D_EJERANT is the previous exercise: exercise 2026 gives "2025".
            Assert.Equal("2025", f.DameFormulValor.GetCamp("D_EJERANT").ValStr);
            Assert.Equal(4, f.GestorVisualizacion.DameFormul(f.IdInstCuest, true).NumFulls);

            // The stored value "8.001" must come back as the five-digit "08001" after this call,
            // with the dot gone.
            f.CalculaClaveCodigoPostalInstancia();
            Assert.Equal("08001", f.DameClave("C8081205"));
            // C8080827 is "1" after the first calculation and "0" after BorraTR and a
            // recalculation, so BorraTR clears what these derived keys are computed from.
            f.CalculaClavesTR();
            Assert.Equal("1", f.DameClave("C8080827"));
            f.BorraTR();
            f.CalculaClavesTR();
            Assert.Equal("0", f.DameClave("C8080827"));
            // The 2D code is stored in C8081210 as compressed data; unpacking its CODIGO2D.XML
            // entry must show the CIF value.
            f.GeneraCodigo2D();
            Assert.Contains("<Valor>B12345674</Valor>", Galvelor.GARRATRA.Zip.MemoryZip.DesComprimeXmlString(f.DameClave("C8081210"), "CODIGO2D.XML"));

            // Each expected name includes the CIF, exercise 2026 and type ATR; the return ZIP adds
            // the _DPR.ZIP suffix.
            Assert.Equal("00028B123456742026ATR.zip", f.NombreFicheroZip);
            Assert.Equal("00028B123456742026ATR.Huella.pdf", f.NombreFicheroHuellaPDF);
            Assert.Equal("00028B123456742026ATR_DPR.ZIP", f.ObtenerNombreZipRetorno());

            f.ModificaClave("C1020", "Nueva");
            f.Version = "2.0";
            f.Guardar();
            // A fresh instance loaded from the same folder checks that the edited key, the derived
            // postal code and the version were all written by Guardar.
            Formulario g = new Formulario();
            Assert.True(g.Cargar(carpeta));
            g.CargarFormulValor(false, ref noCargadas);
            Assert.Equal("Nueva", g.DameClave("C1020"));
            Assert.Equal("08001", g.DameClave("C8081205"));
            Assert.Equal("2.0", g.Version);
        }

        [Fact]
        public void ImportacionDeZipYDocumentos()
        {
            // Created explicitly because the Zip helper needs the folder, and this test may run
            // before the other one creates it.
            Directory.CreateDirectory(dirTrabajo);
            string zip = Zip(new Dictionary<string, byte[]> {
                { "FORMULARIO.XML", FormularioXml(new Dictionary<string, string> { { "1010", "B12345674" }, { "8081011", "Escritura" }, { "9999999", "x" } }) },
                { "OTROS1.txt", Encoding.UTF8.GetBytes("texto") }, { "OTROS2.exe", new byte[] { 1 } }, { "datos.bin", new byte[] { 1 } } });

            Formulario f = new Formulario();
            Assert.True(f.CargarZIP(zip, "Importado", "Importado del ZIP", dirTrabajo, false));
            Assert.Equal("Importado del ZIP", f.Descripcion);
            // Only the text attachment is kept, and it is renamed after the value of key 8081011,
            // so OTROS1.txt becomes Escritura.txt.
            Assert.Equal(new[] { "Escritura.txt" }, Directory.GetFiles(f.RutaOtrosDocumentos()).Select(Path.GetFileName));
            Assert.Equal("9999999", f.ListaClavesNoCargadas.Single().codigoClave);
            // Two warnings with code 102 are expected, matching the two entries that were not
            // imported.
            Assert.Equal(2, f.ListaWarnings.Count(w => w.Codigo == 102));

            // Documentos: copia de trabajo, cambios y guardado.
            f.CopiaDocsDefinitivoATmp();
            // Right after the copy, the working folder matches the definitive one, so no changes
            // are reported.
            Assert.False(f.HayCambiosDocs());
            File.WriteAllText(Path.Combine(f.RutaOtrosDocumentosTMP(), "Acta.txt"), "acta");
            Assert.True(f.HayCambiosDocs());
            // The lookup ignores case and extension: "acta" finds Acta.txt.
            Assert.True(f.ExisteFicheroTMP("acta", false));
            f.CalculaClavesDependientesDocumentos();
            // After Acta.txt is added, C8080814 must count two documents.
            Assert.Equal("2", f.DameClave("C8080814"));
            f.Guardar();
            Assert.True(f.ExisteFicheroDef("ACTA", false));
            // 9 bytes is the sum of the two saved documents: "texto" is 5 bytes and "acta" is 4.
            Assert.Equal(9, f.ObtenerTamañoTotal());
            f.EliminarFicheroTMP("Acta", false);
            // Removing the file from the working copy alone makes it differ from the saved
            // documents again.
            Assert.True(f.HayCambiosDocs());

            // Errores: ZIP sin FORMULARIO.XML (no deja carpeta), XML mal formado y fichero que no existe.
            Formulario malo = new Formulario();
            // The same name "Malo" can be reused for each failing import because a failed import
            // leaves no folder behind.
            Assert.False(malo.CargarZIP(Zip(new Dictionary<string, byte[]> { { "OTROS1.txt", new byte[] { 65 } } }), "Malo", "", dirTrabajo, false));
            Assert.Equal(201, malo.Error.Codigo);
            Assert.False(Directory.Exists(Path.Combine(dirTrabajo, "Malo")));
            Assert.False(malo.CargarZIP(Zip(new Dictionary<string, byte[]> { { "FORMULARIO.XML", Encoding.UTF8.GetBytes("<Esquema") } }), "Malo", "", dirTrabajo, false));
            Assert.Equal(202, malo.Error.Codigo);
            Assert.False(malo.CargarZIP(Path.Combine(dirTrabajo, "no.zip"), "Malo", "", dirTrabajo, false));
            Assert.Equal(99, malo.Error.Codigo);
        }
    }
}
