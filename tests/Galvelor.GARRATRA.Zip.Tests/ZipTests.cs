/*
 * Round-trip tests for the compression helpers: an in-memory zip of named byte arrays, XML zipped
 * into a string, a zip file built from and extracted to disk folders, and GZip and BZip2 on
 * strings and streams. Each test checks that the decompressed content matches the input.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using Galvelor.GARRATRA.Zip;
using Xunit;

namespace Galvelor.GARRATRA.Zip.Tests {
	public class ZipTests {
		/// <summary>
		/// Each call makes a new uniquely named folder; the caller deletes it.
		/// </summary>
		private static string CarpetaTemporal() {
			string ruta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
			Directory.CreateDirectory(ruta);
			return ruta;
		}

		[Fact]
		public void MemoryZipComprimeYDescomprimeEnMemoria() {
			var ficheros = new Dictionary<string, byte[]> {
				{ "uno.txt", Encoding.UTF8.GetBytes("primer fichero") },
				{ "Dos.XML", Encoding.UTF8.GetBytes("<a>segundo</a>") }
			};
			byte[] zip = MemoryZip.Comprime(ficheros, 9);

			Dictionary<string, byte[]> leidos = MemoryZip.DesComprime(zip);
			Assert.Equal(2, leidos.Count);
			Assert.Equal("primer fichero", Encoding.UTF8.GetString(leidos["uno.txt"]));
			// The entry stored as "Dos.XML" is found when asked for "dos.xml", so
			// DesComprimeFichero matches names without regard to case; the dictionary from
			// DesComprime is indexed with the stored name "uno.txt".
			Assert.Equal("<a>segundo</a>", Encoding.UTF8.GetString(MemoryZip.DesComprimeFichero("dos.xml", zip)));
		}

		[Fact]
		public void XmlComprimidoEnBase64SeRecupera() {
			var doc = new XmlDocument();
			doc.LoadXml("<Esquema><Clave>10</Clave></Esquema>");
			// The document is stored as entry deposito.xml, and the same entry name is needed to
			// read it back.
			string zip = MemoryZip.ComprimeXml(doc, "deposito.xml", 5);
			Assert.Equal("10", MemoryZip.DesComprimeXml(zip, "deposito.xml").SelectSingleNode("Esquema/Clave").InnerText);
			// The string variant reformats the XML: "<x/>" comes back containing "<x />", so only
			// Contains is checked, not exact equality.
			Assert.Contains("<x />", MemoryZip.DesComprimeXmlString(MemoryZip.ComprimeXmlString("<x/>", "x.xml", 5), "x.xml"));
		}

		[Fact]
		public void MakeZipComprimeFicherosYLosExtraeEnOtraCarpeta() {
			string origen = CarpetaTemporal(), destino = CarpetaTemporal();
			File.WriteAllText(Path.Combine(origen, "a.txt"), "contenido a");
			File.WriteAllText(Path.Combine(origen, "b.txt"), "contenido b");
			string zip = Path.Combine(origen, "salida.zip");

			var mz = new MakeZip();
			mz.AddFileIn(Path.Combine(origen, "a.txt"));
			mz.AddFileIn(Path.Combine(origen, "b.txt"));
			mz.Compress(zip);
			// Files are extracted into destino under their bare names, without the source folder.
			mz.DeCompress(destino, zip);

			Assert.Equal("contenido a", File.ReadAllText(Path.Combine(destino, "a.txt")));
			Assert.Equal("contenido b", File.ReadAllText(Path.Combine(destino, "b.txt")));
			Directory.Delete(origen, true);
			Directory.Delete(destino, true);
		}

		[Fact]
		public void GZipYBZip2DevuelvenElTextoOriginal() {
			// The run of 500 'x' gives compressible input, and "ñandú" checks that non-ASCII text
			// survives the round trip.
			string texto = new string('x', 500) + "ñandú";
			Assert.Equal(texto, GZip.Decompress(GZip.Compress(texto, 4096)));
			Assert.Equal(texto, BZip2.Decompress(BZip2.Compress(texto, 9)));

			var entrada = new MemoryStream(Encoding.UTF8.GetBytes(texto));
			var comprimido = new MemoryStream();
			BZip2.Compress(entrada, comprimido, 9);
			var salida = new MemoryStream();
			// The compressed bytes are copied into a new stream, which starts at position 0
			// wherever Compress left comprimido.
			BZip2.Decompress(new MemoryStream(comprimido.ToArray()), salida);
			Assert.Equal(texto, Encoding.UTF8.GetString(salida.ToArray()));
		}
	}
}
