using System.Collections.Generic;
using System.IO;
using System.Xml;

namespace Bradeto.IURE.Utiles
{
    /// <summary>
    /// Clase para la compresión y descompresión de datos
    /// </summary>
    public class Comprimir
    {
        /// <summary>
        /// Comprime un Xml en un fichero Zip y lo codifica en BASE64
        /// </summary>
        /// <param name="xml">Xml a comprimir</param>
        /// <returns>string con el valor codificado en BASE64</returns>
        public static string XML_Zip_B64(XmlDocument xml)
        {
            return Galvelor.GARRATRA.Zip.MemoryZip.ComprimeXml(xml, "CODIGO2D.XML", 9);
        }

        /// <summary>
        /// Comprime cadenas en un stream
        /// </summary>
        /// <param name="dic">diccionario con los pares fichero - stream</param>
        /// <param name="nivelComp">nivel de compresión (0 sin compresión - 9 máxima compresión)</param>
        /// <param name="strmDestino">stream destino</param>
        public static void ComprimirEnMemoria(Dictionary<string, Stream> dic, int nivelComp, System.IO.Stream strmDestino)
        {
            Galvelor.GARRATRA.Zip.MemoryZip.Comprime(dic, nivelComp, strmDestino);
        }

        /// <summary>
        /// Descomprime los datos de un stream
        /// </summary>
        /// <param name="inStream">stream que contiene los datos comprimidos</param>
        /// <returns>diccionario con los pares fichero - contenido</returns>
        public static Dictionary<string, byte[]> DescomprimirEnMemoria(Stream inStream)
        {
            return Galvelor.GARRATRA.Zip.MemoryZip.DesComprime(inStream);
        }

    }
}
