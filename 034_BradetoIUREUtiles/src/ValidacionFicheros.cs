/*
 * Decides whether an imported file may be accepted, first by its extension and then by its
 * content. ArchivoValido picks the check from the extension. JPEG and TIFF images must be at most
 * 300 dpi and fit an A3 sheet in portrait, and TIFFs must also not use LZW compression. PDFs must
 * parse and not be encrypted, while TXT files pass on the extension alone. A rejected file returns
 * false, and in most cases a user-facing message is written into the ref string. The path overload
 * opens the file itself, while the stream overload works on content already in memory, as
 * CopiarFichero supplies it.
 */
using System.Collections.Generic;
using System.IO;
using Galvelor.GARRATRA.Tiff;
using Galvelor.GARRATRA.Zip;
using iTextSharp.text.pdf;
using System.Drawing.Imaging;
using System.Drawing;
using System;
using System.Linq;

namespace Bradeto.IURE.Utiles
{
    public class ValidacionFicheros
    {
        public static bool FicheroOculto(string path)
        {
            // True only when the Hidden bit is set; File.GetAttributes throws if the path does not
            // exist.
            if ((File.GetAttributes(path) & FileAttributes.Hidden) == FileAttributes.Hidden)
                return true;
            else
                return false;
        }

        public static bool ExtensionValida(string fichero, string extensionesPosibles)
        {
            // extensionesPosibles is a ';'-separated list without dots, compared ignoring case.
            // With "pdf;jpg", 'scan.JPG' yields '.JPG', which equals '.' + 'JPG', so the result is
            // true.
            foreach (string ext in extensionesPosibles.Split(';'))
            {
                if (Path.GetExtension(fichero).ToUpper() == "." + ext.ToUpper())
                    return true;
            }

            return false;
        }

        public static bool ArchivoValido(string fichero, ref string strError)
        {
            // Thumbs.db is accepted by name without opening it, before any extension check.
            if (fichero.ToUpper().EndsWith("THUMBS.DB")) return true;
            
            // The finally block closes the stream even when validation throws.
            FileStream myStream = new FileStream(fichero, FileMode.Open, FileAccess.Read);
            try
            {
                return ArchivoValido(fichero, (Stream)myStream, ref strError);
            }
            finally
            {
                myStream.Close();
                myStream.Dispose();
            }
        }

        public static bool ArchivoValido(string fichero, Stream contenido, ref string strError)
        {
            // Any other extension returns false without touching strError, so the caller's message
            // stays whatever it was.
            switch (Path.GetExtension(fichero).ToUpper())
            {
                case ".JPEG":
                case ".JPG":
                case ".TIF":
                case ".TIFF":
                    return ValidarFicheroImagen(fichero, contenido, ref strError);
                case ".PDF":
                    return ValidarFicheroPDF(fichero, contenido, ref strError);
                case ".TXT":
                    return ValidarFicheroTexto(fichero, contenido, ref strError);
            }

            return false;
        }

        /// <summary>
        /// JPEG and TIFF share the same resolution and size limits. TIFF first tries GDI+ and falls
        /// back to the TIFF library when that fails. Any exception that still escapes, including
        /// one from the fallback, is caught at the end and becomes a generic format message.
        /// </summary>
        private static bool ValidarFicheroImagen(string nombreFichero, Stream contenido, ref string msgError)
        {
            try
            {
                //Es JPEG
                if (nombreFichero.ToUpper().EndsWith("JPG") || nombreFichero.ToUpper().EndsWith("JPEG"))
                {
                    // Resolution above 300 dpi on either axis is rejected. So is a width above
                    // 11.6929 in (297 mm) or a height above 16.5354 in (420 mm), i.e. A3 in
                    // portrait. At 300 dpi, 3500 px wide is 11.67 in and passes, while 3600 px is
                    // 12 in and fails. Content that is not a decodable image throws here.
                    Bitmap imagen = new Bitmap(contenido);

                    //Resolucion
                    if (imagen.HorizontalResolution > 300f || imagen.VerticalResolution > 300f)
                    {
                        imagen.Dispose();
                        msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada.";
                        return false;
                    }

                    //Dimensiones
                    if ((double)imagen.Width / imagen.HorizontalResolution > 11.69291338582677 ||
                        (double)imagen.Height / imagen.VerticalResolution > 16.53543307086614)
                    {
                        imagen.Dispose();
                        msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. El tamaño es superior a un DIN-A3.";
                        return false;
                    }

                    imagen.Dispose();
                    return true;
                }
                else if (nombreFichero.ToUpper().EndsWith("TIF") || nombreFichero.ToUpper().EndsWith("TIFF"))
                {
                    try
                    {
                        // This path applies the same limits as JPEG plus the LZW test. An
                        // exception anywhere in this try, such as GDI+ failing to decode the TIFF,
                        // moves on to the library path in the catch.
                        Bitmap imagen = new Bitmap(contenido);

                        //Resolucion  
                        if (imagen.HorizontalResolution > 300f || imagen.VerticalResolution > 300f)
                        {
                            imagen.Dispose();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada.";
                            return false;
                        }

                        //Dimensiones
                        if ((double)imagen.Width / imagen.HorizontalResolution > 11.69291338582677 ||
                            (double)imagen.Height / imagen.VerticalResolution > 16.53543307086614)
                        {
                            imagen.Dispose();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. El tamaño es superior a un DIN-A3.";
                            return false;
                        }

                        // LZW
                        if (Tiff_LZW(contenido))
                        {
                            imagen.Dispose();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. Es un formato LZW.";
                            return false;
                        }


                        imagen.Dispose();
                        return true;
                    }
                    catch (Exception)
                    {
                        // The fallback reads the same stream with the TIFF library and measures
                        // only the first page and its first image.
                        TIFFReader reader = new TIFFReader(contenido);
                        TIFFDocument tifDocument = reader.Read(false);

                        // An empty document is rejected here, before Pages[0] is indexed.
                        if (tifDocument.PageCount == 0)
                        {
                            reader.Close();
                            msgError = "El archivo TIF '" + Path.GetFileName(nombreFichero) + "' no contiene ninguna imagen.";
                            return false;
                        }

                        //Resolucion
                        if (tifDocument.Pages[0].PageTIFFInfo.XResolution > 300d || tifDocument.Pages[0].PageTIFFInfo.YResolution > 300d)
                        {
                            reader.Close();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. La resolución supera los 300 píxels por pulgada.";
                            return false;
                        }

                        //Dimensiones
                        if (tifDocument.Pages[0].Images[0].Width / (double)tifDocument.Pages[0].PageTIFFInfo.XResolution > 11.69291338582677 ||
                            tifDocument.Pages[0].Images[0].Height / (double)tifDocument.Pages[0].PageTIFFInfo.YResolution > 16.53543307086614)
                        {
                            reader.Close();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. El tamaño es superior a un DIN-A3.";
                            return false;
                        }

                        // For JPEG-compressed TIFFs, the embedded JPEG data must also be
                        // extractable.
                        if (!TiffJpegValido(tifDocument))
                        {
                            reader.Close();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. Imposible extraer la imagen.";
                            return false;
                        }

                        // LZW
                        if (Tiff_LZW(contenido))
                        {
                            reader.Close();
                            msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto. Es un formato LZW.";
                            return false;
                        }
                        reader.Close();
                        return true;
                    }
                }

                //Formato no válido
                msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un tipo válido.";
                // Reached when the name ends in none of the image suffixes; these tests check the
                // end of the whole name, not only its extension.
                return false;
            }
            catch (Exception)
            {
                // Decoding failures in the JPEG branch and in the TIFF fallback both land here, so
                // the user sees one generic message.
                msgError = "La imagen '" + Path.GetFileName(nombreFichero) + "' no tiene un formato correcto.";
                return false;

            }
        }

        private static bool TiffJpegValido(TIFFDocument tifDocument)
        {
            // Only the first page's compression decides this check. Old-style and newer
            // JPEG-in-TIFF both require extraction to succeed, and any other compression passes.
            if (tifDocument.Pages[0].PageTIFFInfo.Compression == TIFFInfo.TIFFCompression.JPEGTIFF_OLD || tifDocument.Pages[0].PageTIFFInfo.Compression == TIFFInfo.TIFFCompression.JPEGTIFF_JPEG)
            {
                List<byte[]> lstJpgs = new List<byte[]>();
                // The page is accepted only when the count that ExtraerJpgs returns equals the
                // number of byte arrays it left in the list.
                if (tifDocument.ExtraerJpgs(lstJpgs) != lstJpgs.Count)
                    return false;
            }

            return true;
        }

        private static bool Tiff_LZW(Stream contenido)
        {
            // Opens a new reader on the stream the caller already used and reports whether the
            // first page uses LZW. The finally closes the reader even if indexing the pages
            // throws.
            TIFFReader myStrReader = new TIFFReader(contenido);
            TIFFDocument tifDocument = myStrReader.Read(false);
            try
            {
                return tifDocument.Pages[0].PageTIFFInfo.Compression == TIFFInfo.TIFFCompression.LZW;
            }
            finally
            {
                myStrReader.Close();
            }
        }

        private static bool ValidarFicheroTexto(string nombreFichero, Stream contenido, ref string msgError)
        {
            // Only the extension is checked, never the content. ArchivoValido calls this only for
            // '.TXT', so on that path it always returns true.
            if (Path.GetExtension(nombreFichero).ToUpper() == ".TXT")
                return true;

            msgError = "El fichero '" + Path.GetFileName(nombreFichero) + "' no tiene extensión 'txt'.";
            return false;
        }

        /// <summary>
        /// Validamos que el pdf no este encriptado
        /// </summary>
        /// <param name="contenido"></param>
        /// <param name="msgError"></param>
        /// <returns></returns>
        private static bool ValidarFicheroPDF(string nombreFichero, Stream contenido, ref string msgError)
        {
            try
            {
                // iTextSharp parses the stream here. Malformed content throws and lands in the
                // catch with a format message.
                PdfReader pdfReader = new PdfReader(contenido);
                if (pdfReader.IsEncrypted())
                {
                    msgError = "El fichero '" + Path.GetFileName(nombreFichero) + "' tiene algún tipo de cifrado.";
                    return false;
                }
                return true;
            }
            catch (Exception)
            {
                msgError = "El fichero '" + Path.GetFileName(Path.GetFileName(nombreFichero)) + "' no tiene un formato correcto de 'PDF'.";
                return false;
            }
        }
    }
}
