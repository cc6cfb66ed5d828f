using System;
using System.IO;
using System.Xml;
using System.Security.Cryptography;

namespace Bradeto.IURE.Utiles
{
    /// <summary>
    /// funciones para el cálculo del resumen SHA256 de ficheros.
    /// </summary>
    public class CalculoSHA256
    {
        /// <summary>
        /// Obtiene el resumen a partir de un fichero codificado en BASE64
        /// </summary>
        /// <param name="fichero">path completo al fichero a calcular</param>
        /// <returns>string codificado en BASE64</returns>
        public static string ObtnerSHA256Base64(string fichero)
        {
            FileStream fs = new FileStream(fichero, FileMode.Open, FileAccess.Read);
            byte [] data = SHA256.Create().ComputeHash(fs);
            fs.Close();
            return Convert.ToBase64String(data);
        }

        /// <summary>
        /// Obtiene el resumen a partir de un array de bytes codificado en BASE64
        /// </summary>
        /// <param name="bt">array de bytes a calcular</param>
        /// <returns>string codificado en BASE64</returns>
        public static string ObtnerSHA256Base64_Byte(byte[] bt)
        {
            SHA256 sha256 = SHA256.Create();
            byte[] data = sha256.ComputeHash(bt);
            return Convert.ToBase64String(data);
        }

        /// <summary>
        /// Obtiene el resumen a partir de un fichero codificado en BinHex
        /// </summary>
        /// <param name="fichero">path completo al fichero a calcular</param>
        /// <returns>string codificado en BinHex</returns>
        public static string ObtnerSHA256BinHex(string fichero)
        {
            FileStream fs = new FileStream(fichero, FileMode.Open, FileAccess.Read);
            byte[] data = SHA256.Create().ComputeHash(fs);
            fs.Close();
            return ToBinHex(data);
        }

        /// <summary>
        /// Obtiene el resumen a partir de un array de bytes codificado en BinHex
        /// </summary>
        /// <param name="bt">array de bytes a calcular</param>
        /// <returns>string codificado en BinHex</returns>
        public static string ObtnerSHA256BinHex_Byte(byte[] bt)
        {
            SHA256 sha256 = SHA256.Create();
            byte[] data = sha256.ComputeHash(bt);
            return ToBinHex(data);
        }

        private static string ToBinHex(byte[] bt)
        {
            MemoryStream ms = new MemoryStream()  ;
            XmlTextWriter xtw = new XmlTextWriter(ms, null);
            xtw.WriteBinHex(bt, 0, bt.Length);
            xtw.Flush();
            ms.Seek(0, SeekOrigin.Begin);
            StreamReader tr = new StreamReader(ms);
            string strBinHex = tr.ReadToEnd();
            xtw.Close();
            tr.Close();
            ms.Close();
            return strBinHex;
        }
    }
}
