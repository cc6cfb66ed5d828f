/*
 * Builds and reads ZIP archives in memory with SharpZipLib, treating an archive as a map from
 * entry names to byte contents. Every compression overload writes one entry per dictionary pair
 * through a ZipOutputStream, and the byte-array overload runs the stream overload against a
 * MemoryStream. Decompression walks the entries with a ZipInputStream and reads each entry's data
 * through LeeEntrada. It either collects every entry into a dictionary or returns the first entry
 * whose name matches. The XML helpers serialize a document, zip it as a single entry and
 * Base64-encode the archive; the reverse path decodes, unpacks all entries and loads the named
 * one.
 */
using System;
using System.Collections.Generic;
using ICSharpCode.SharpZipLib.Zip;
using System.IO;
using System.Globalization;
using System.Xml;

namespace Galvelor.GARRATRA.Zip
{
    public static class MemoryZip
    {
        // Compression level as a balance between speed and size (SetLevel 0-9).
        public enum NIVELES_COMProMISO { IGUAL = 6 }

        /// <summary>
        /// Each input stream is read whole into a buffer sized from its Length and then closed.
        /// outStream is also closed, both explicitly and by the outer using, so the caller cannot
        /// write to it afterwards.
        /// </summary>
        public static void Comprime(Dictionary<string, Stream> listaComprimir, int nivelComp, Stream outStream)
        {
            using (Stream Mydest = outStream)
            {
                ZipEntry entrada;
                using (ZipOutputStream s = new ZipOutputStream(outStream))
                {
                    // Disposing the zip stream therefore leaves outStream open, so the explicit
                    // flush and close afterwards still reach it.
                    s.IsStreamOwner = false;
                    s.SetLevel(nivelComp); // 0-9, 9 being the highest level of compression
                    // With Zip64 off, entries are written only with the classic 32-bit size
                    // fields.
                    s.UseZip64 = UseZip64.Off;

                    foreach (var classEntry in listaComprimir)
                    {
                        Stream instream = classEntry.Value;
                        // The buffer size depends on Length, so each input stream must report its
                        // length; a single Read call is used to fill the buffer.
                        byte[] buffer = new byte[instream.Length];
                        instream.Read(buffer, 0, buffer.Length);
                        instream.Close();
                        instream = null;
                        // CleanName normalizes the path, for example turning backslashes into
                        // forward slashes, so "dir\a.txt" is stored as "dir/a.txt".
                        entrada = new ZipEntry(ZipEntry.CleanName(classEntry.Key));
                        entrada.DateTime = DateTime.Now;
                        // The size is set before PutNextEntry, so the entry header can record it
                        // up front.
                        entrada.Size = buffer.Length;

                        // Setup the actual zip entry or folder in the zip
                        s.PutNextEntry(entrada);

                        // Copy the data:
                        s.Write(buffer, 0, buffer.Length);

                        // Handle some housekeeping on each entry
                        s.CloseEntry();
                    }

                    // Finalise the zip so we're done.
                    s.Finish();
                    s.Flush();
                    s.Close();
                }
                outStream.Flush();
                outStream.Close();
            }
        }

        /// <summary>
        /// Writes the same layout directly from byte arrays, so there are no input streams to
        /// close. The using on Mydest still disposes outStream when it finishes.
        /// </summary>
        public static void Comprime(Dictionary<string, byte[]> listaComprimir, int nivelComp, Stream outStream)
        {
            using (Stream Mydest = outStream)
            {
                ZipEntry entrada;
                using (ZipOutputStream s = new ZipOutputStream(outStream))
                {
                    s.IsStreamOwner = false;
                    s.SetLevel(nivelComp); // 0-9, 9 being the highest level of compression
                    s.UseZip64 = UseZip64.Off;

                    foreach (var classEntry in listaComprimir)
                    {
                        entrada = new ZipEntry(ZipEntry.CleanName(classEntry.Key));
                        entrada.DateTime = DateTime.Now;
                        entrada.Size = classEntry.Value.Length;

                        // Setup the actual zip entry or folder in the zip
                        s.PutNextEntry(entrada);

                        // Copy the data:
                        s.Write(classEntry.Value, 0, classEntry.Value.Length);

                        // Handle some housekeeping on each entry
                        s.CloseEntry();
                    }

                    // Finalise the zip so we're done.
                    s.Finish();
                    s.Flush();
                }
            }
        }

        public static byte[] Comprime(Dictionary<string, byte[]> ListaComprimir, int NivelComp)
        {
            using (MemoryStream outStream = new MemoryStream())
            {
                Comprime(ListaComprimir, NivelComp, outStream);
                // ToArray still returns the written bytes after the inner call has disposed the
                // MemoryStream.
                return outStream.ToArray();
            }
        }

        /// <summary>
        /// Reading starts at the stream's current position, and the stream is left open. A name
        /// that appears twice in the archive makes Dictionary.Add throw ArgumentException.
        /// </summary>
        public static Dictionary<string, byte[]> DesComprime(Stream inStream)
        {
            Dictionary<string, byte[]> listaComprimir = new Dictionary<string, byte[]>();
            ZipEntry entrada;
            using (ZipInputStream s = new ZipInputStream(inStream))
            {
                s.IsStreamOwner = false;
                while ((entrada = s.GetNextEntry()) != null)
                {
                    byte[] contenidoFichero = LeeEntrada(s);
                    listaComprimir.Add(entrada.Name, contenidoFichero);
                }
                return listaComprimir;
            }
        }

        /// <summary>
        /// After GetNextEntry, the ZipInputStream yields only the current entry's data and reports
        /// end at its boundary. CopyTo therefore captures exactly one entry.
        /// </summary>
        private static byte[] LeeEntrada(ZipInputStream s)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                s.CopyTo(ms);
                return ms.ToArray();
            }
        }

        public static Dictionary<string, byte[]> DesComprime(byte[] inByteArr)
        {
            using (MemoryStream inStream = new MemoryStream(inByteArr))
            {
                return DesComprime(inStream);
            }
        }
      
        public static byte[] DesComprimeFichero(string nombreFichero, Stream inStream)
        {
            // Both names are upper-cased with the invariant culture, so the match ignores case;
            // for example, "data/a.xml" matches an entry named "DATA/A.XML".
            nombreFichero = nombreFichero.ToUpper(CultureInfo.InvariantCulture);
            // Seekable streams are rewound so the search covers the whole archive. Non-seekable
            // streams are read from wherever they stand.
            if (inStream.CanSeek) inStream.Seek(0, System.IO.SeekOrigin.Begin);
            ZipEntry entrada;
            using (ZipInputStream s = new ZipInputStream(inStream))
            {
                s.IsStreamOwner = false;
                while ((entrada = s.GetNextEntry()) != null)
                {
                    if (entrada.Name.ToUpper(CultureInfo.InvariantCulture) == nombreFichero)
                    {
                        byte[] bFichero = LeeEntrada(s);
                        return bFichero;
                    }
                }
                // Returns null when no entry matches, instead of throwing.
                return null;
            }
        }

        public static byte[] DesComprimeFichero(string nombreFichero, byte[] inByteArr)
        {
            using (MemoryStream inStream = new MemoryStream(inByteArr))
            {
                return DesComprimeFichero(nombreFichero, inStream);
            }
        }

        public static string ComprimeXmlString(string xmlstr, string nombre, int nivelComp)
        {
            XmlDocument docxml = new XmlDocument();
            // With no resolver, LoadXml does not fetch external DTDs or entities that the string
            // references.
            docxml.XmlResolver = null;
            docxml.LoadXml(xmlstr);
            return ComprimeXml(docxml, nombre, nivelComp);
        }

        public static string DesComprimeXmlString(string zip, string nombre)
        {
            XmlDocument docxml = DesComprimeXml(zip, nombre);
            StringWriter sw = new StringWriter();
            docxml.Save(sw);
            return sw.ToString();
        }

        public static string ComprimeXml(XmlDocument xmldoc, string nombre, int nivelComp)
        {
            string strRetorno = string.Empty;
            using (MemoryStream mswriter = new MemoryStream())
            {
                XmlWriterSettings xsw = new XmlWriterSettings();
                using (XmlWriter writer = XmlWriter.Create(mswriter, xsw))
                {
                    // A declaration is written only when the document does not already start with
                    // one.
                    if (!(xmldoc.FirstChild is XmlDeclaration))
                        writer.WriteStartDocument();
                    xmldoc.Save(writer);
                    writer.Flush();

                    mswriter.Position = 0;

                    using (MemoryStream outStream = new MemoryStream())
                    {
                        using (ZipOutputStream zipOutStream = new ZipOutputStream(outStream))
                        {
                            zipOutStream.SetLevel(nivelComp); // 0-9, 9 being the highest level of compression
                            zipOutStream.UseZip64 = UseZip64.Off;

                            ZipEntry entrada;
                            entrada = new ZipEntry(ZipEntry.CleanName(nombre));
                            entrada.DateTime = DateTime.Now;
                            entrada.Size = mswriter.Length;
                            zipOutStream.PutNextEntry(entrada);
                            // GetBuffer exposes the internal array, which can be longer than the
                            // data, so the written count is bounded by Length.
                            zipOutStream.Write(mswriter.GetBuffer(), 0, (int)mswriter.Length);
                            zipOutStream.CloseEntry();
                            // Finish writes the central directory. The Base64 conversion below
                            // must run after it and before the using disposes outStream.
                            zipOutStream.Finish();
                            zipOutStream.Flush();

                            strRetorno = Convert.ToBase64String(outStream.GetBuffer(), 0, (int)outStream.Length);
                        }
                    }
                 }
            }
            return strRetorno;
        }

        public static XmlDocument DesComprimeXml(string zip, string nombre)
        {
            byte[] arrZip = Convert.FromBase64String(zip);
            Dictionary<string, byte[]> dicciZip = DesComprime(arrZip);
            foreach (var item in dicciZip)
            {
                // Here the name must match exactly, including case, unlike in DesComprimeFichero.
                // The whole archive is unpacked before the search.
                if (item.Key == nombre)
                {
                    using (MemoryStream msDoc = new MemoryStream(item.Value))
                    {
                        XmlReaderSettings xrs = new XmlReaderSettings();
                        using (XmlReader reader = XmlReader.Create(msDoc, xrs))
                        {
                            XmlDocument xmldoc = new XmlDocument();
                            xmldoc.Load(reader);
                            return xmldoc;
                        }
                    }
                }
            }
            // Thrown when no entry has exactly the given name.
            throw new ApplicationException("No se ha encontrado el fichero: " + nombre + " en el zip");
        }
    }
}
