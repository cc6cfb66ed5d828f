/*
 * Builds a Metafile from a memory stream's bytes, returning null instead of throwing.
 */
using System;
using System.Drawing.Imaging;
using System.IO;

namespace Galvelor.AlviLia.MiroRen
{
    public static  class ConversioMetafile
    {
        /// <summary>
        /// Convierte una memory stream en un documento metafile
        /// </summary>
        public static Metafile MemoryStream2Metafile(MemoryStream stm)
        {
            try
            {
                if (stm == null)
                    return null;

                // Rewinds so that a stream that was just written is read from its start.
                stm.Position = 0;
                return new Metafile(stm);
            }
            catch (Exception)
            {
                // Any failure, such as unreadable image data, returns the same null as a null
                // stream.
                return null;
            }
        }
    }
}
