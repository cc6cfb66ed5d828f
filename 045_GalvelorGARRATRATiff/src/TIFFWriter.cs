/*
 * Writes a TIFFDocument out as a little-endian TIFF built in memory. SalvaTIFF writes the 8-byte
 * header, then all strip bytes page by page, and adds StripOffsets and StripByteCounts tags that
 * point at them. It then adjusts the JPEG interchange tags, writes the tag values too large for a
 * directory entry, and finally writes each page's directory and links them from the header. The
 * order matters because each step records stream positions that a later step places into tags. The
 * document's tags are changed in place along the way.
 */
using System;
using System.IO;
using System.Text;

namespace Galvelor.GARRATRA.Tiff
{
    /// <summary>
    /// Holds the document to save; nothing is written until SalvaTIFF is called.
    /// </summary>
    public class TIFFWriter
    {

        private TIFFDocument tiffdoc;

        /// <summary>
        /// Created anew by each SalvaTIFF call; every private write helper writes at its current
        /// position.
        /// </summary>
        private Stream memstrm;


        public TIFFWriter(TIFFDocument TIFFDoc)
        {
            this.tiffdoc = TIFFDoc;
        }

        /// <summary>
        /// Writes one image file directory per page and chains them together. ipntTag holds the
        /// place where the pointer to the next directory must go, starting at header offset 4.
        /// After writing a page's entries, the method seeks back to fill that pointer with the
        /// directory's start, then writes a zero next-pointer that the following page overwrites
        /// and the last page keeps as the end of the chain. Example: a first directory at position
        /// 5000 puts 5000 into bytes 4 to 7.
        /// </summary>
        private void EscriuTags()
        {
            long ipntTag = 4; // Header
            long lpos = 0;
            byte[] bytearr;

            foreach (TIFFPage page in tiffdoc)
            {
                page.ReorderTags();
                long nextpnt;
                nextpnt = memstrm.Position;
                // The entry count is written as a low byte followed by a zero byte; Convert.ToByte
                // throws OverflowException for more than 255 tags.
                memstrm.WriteByte(Convert.ToByte(page.PageTIFFInfo.TIFFTags.Count));
                memstrm.WriteByte(Convert.ToByte(0));
                page.EscriuTags(memstrm);
                lpos = memstrm.Position;

                bytearr = BitConverter.GetBytes((int)nextpnt);
                memstrm.Seek(ipntTag, System.IO.SeekOrigin.Begin);
                memstrm.Write(bytearr, 0, bytearr.Length);

                memstrm.Seek(lpos, System.IO.SeekOrigin.Begin);
                ipntTag = memstrm.Position;
                bytearr = BitConverter.GetBytes((int)0);
                memstrm.Write(bytearr, 0, bytearr.Length);
            }
        }

        /// <summary>
        /// Writes each page's tags again through that page's ReEscriuTags, on the same stream.
        /// </summary>
        private void ReescriuTags()
        {
            foreach (TIFFPage page in tiffdoc)
            {
                page.ReEscriuTags(memstrm);
            }
        }

        /// <summary>
        /// Writes the values that don't fit the 4-byte field of a directory entry, right after the
        /// strip data, and stores each one's stream position in TagOffset for the directories that
        /// EscriuTags writes later. Tags with WriteTag false are skipped.
        /// </summary>
        private void EscriuTagData()
        {
            byte[] bytearr;

            foreach (TIFFPage page in tiffdoc)
            {
                for (int lIndexT = 0; lIndexT < page.PageTIFFInfo.FieldCount; lIndexT++)
                {
                    TIFFTag tiffTag = page.PageTIFFInfo.GetIdxTag(lIndexT);
                    if (DadesForaTag(tiffTag) && tiffTag.WriteTag)
                    {
                        switch (tiffTag.TagDataType)
                        {
                            case TIFFTag.DataType.Byte:
                            case TIFFTag.DataType.Undefined:
                                tiffTag.TagOffset = (int)memstrm.Position;
                                // The offset is set even when no bytes follow; continue moves on
                                // to the next tag.
                                if (tiffTag.TagDataCount <= 0) continue;
                                System.Array datasrc = (System.Array)tiffTag.TagData;
                                byte[] array = new byte[datasrc.Length];
                                System.Array.Copy(datasrc, 0, (System.Array)array, 0, array.Length);
                                WriteByteArr(array, 0, tiffTag.TagDataCount);
                                array = null;
                                break;
                            case TIFFTag.DataType.ASCII:
                                tiffTag.TagOffset = (int)memstrm.Position;
                                // The string is padded with zero bytes up to TagDataCount.
                                WriteByteArr(GetNullString(Convert.ToString(tiffTag.TagData), tiffTag.TagDataCount), 0, tiffTag.TagDataCount);
                                break;
                            case TIFFTag.DataType.Short:
                                tiffTag.TagOffset = (int)memstrm.Position;
                                for (int i = 0; i < tiffTag.TagDataCount; i++)
                                {
                                    // Byte arrays are widened to 16 bits. For int arrays only the
                                    // first 2 bytes of each 4-byte value are written, so 300 (2C
                                    // 01 00 00 on a little-endian host) becomes 2C 01. Any other
                                    // type writes two zero bytes.
                                    if (tiffTag.TagData.GetType().Name == "Byte[]")
                                    {
                                        bytearr = BitConverter.GetBytes(Convert.ToInt16(((byte[])tiffTag.TagData).GetValue(i)));
                                    }
                                    else if (tiffTag.TagData.GetType() == typeof(int[]) && ((int[])tiffTag.TagData).GetValue(i).GetType() == typeof(Int32))
                                        bytearr = BitConverter.GetBytes((int)((int[])tiffTag.TagData).GetValue(i));
                                    else
                                        bytearr = new byte[2];
                                    WriteByteArr(bytearr, 0, 2);
                                }
                                break;
                            case TIFFTag.DataType.Long:
                                tiffTag.TagOffset = (int)memstrm.Position;
                                // Every element of the array is written, 4 bytes each, whatever
                                // TagDataCount says.
                                int[] intdata = (int[])tiffTag.TagData;
                                for (int i = 0; i < intdata.Length; i++)
                                {
                                    bytearr = BitConverter.GetBytes(intdata[i]);
                                    WriteByteArr(bytearr, 0, 4);
                                }
                                break;
                            case TIFFTag.DataType.Rational:
                            case TIFFTag.DataType.SRational:
                                double[] izdata;
                                // A single rational value is held as a scalar, so it is wrapped in
                                // a one-element array.
                                if (tiffTag.TagDataCount > 1)
                                    izdata = (double[])tiffTag.TagData;
                                else
                                {
                                    izdata = new double[1];
                                    izdata[0] = Convert.ToDouble(tiffTag.TagData);
                                }
                                Fraction fraction;
                                tiffTag.TagOffset = (int)memstrm.Position;
                                for (int ii = 0; ii < tiffTag.TagDataCount; ii++)
                                {
                                    // Each value becomes a numerator followed by a denominator,
                                    // both as absolute values, 4 bytes each.
                                    fraction = new Fraction(Convert.ToDouble(izdata[ii]));
                                    bytearr = BitConverter.GetBytes(Math.Abs(fraction.Numerator()));
                                    WriteByteArr(bytearr, 0, 4);
                                    bytearr = BitConverter.GetBytes(Math.Abs(fraction.Denominator()));
                                    WriteByteArr(bytearr, 0, 4);
                                }
                                break;
                            case TIFFTag.DataType.Double:
                                // Double values are neither written nor given an offset.
                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// When the first byte is zero, the array is reversed in place, so the caller's array
        /// changes; each byte then maps to one char.
        /// </summary>
        private string GetNullString(byte[] data)
        {
            StringBuilder sb = new StringBuilder();
            if (Convert.ToChar(data[0]) == '\0')
                Array.Reverse(data);
            foreach (byte c in data)
            {
                sb.Append(Convert.ToChar(c));
            }
            return sb.ToString();
        }

        /// <summary>
        /// Returns null, not a partial array, if any element fails to convert.
        /// </summary>
        private double[] ConvertToDouble(object[] list)
        {
            double[] dlist = new double[list.Length];
            try
            {
                for (int i = 0; i < list.Length; i++)
                {
                    dlist[i] = Convert.ToDouble(list[i]);
                }

                return dlist;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// True when the tag's value must be stored outside its directory entry. Arrays go outside,
        /// except an int array of fewer than 3 Short or Byte values, which fits the 4-byte field.
        /// Enums and ints stay inline, while strings, doubles and other types go outside. Example:
        /// an int array of 2 Shorts stays inline, and one of 3 Shorts goes outside.
        /// </summary>
        private bool DadesForaTag(TIFFTag tiffTag)
        {
            Type t = tiffTag.TagData.GetType();
            if (t.BaseType.Name == "Array")
            {
                if (t.Name == "Int32[]" && tiffTag.TagDataCount < 3 && (tiffTag.TagDataType == TIFFTag.DataType.Short || tiffTag.TagDataType == TIFFTag.DataType.Byte))
                    return false;
                return true;
            }
            else if (t.BaseType.Name == "Enum")
                return false;
            else if (t.Name == "Int32" && tiffTag.TagDataCount == 1)
                return false;
            else if (t.Name == "Int32" || t.Name == "Int32[]")
                return false;
            return true;
        }

        /// <summary>
        /// Returns exactly lenstr bytes: "ABC" with lenstr 4 gives 41 42 43 00. A string longer
        /// than lenstr throws IndexOutOfRangeException, and a char above 255 makes Convert.ToByte
        /// throw.
        /// </summary>
        private byte[] GetNullString(string strsrc, int lenstr)
        {
            char[] strchars = strsrc.ToCharArray();
            byte[] bytearr = new byte[lenstr];
            for (int i = 0; i < lenstr; i++)
            {
                bytearr[i] = Convert.ToByte('\0');
            }
            for (int i = 0; i < strsrc.Length; i++)
            {
                bytearr[i] = Convert.ToByte(strchars[i]);
            }
            return bytearr;
        }

        private void WriteByteArr(byte[] data, int offset, int numBytes)
        {
            memstrm.Write(data, offset, numBytes);
        }

        /// <summary>
        /// Writes one 12-byte directory entry: a 2-byte tag, a 2-byte type, a 4-byte count and a
        /// 4-byte value or offset, each in BitConverter byte order. The result is always true.
        /// </summary>
        private bool WriteTag(ushort bTag, ushort bType, uint bCount, uint bOffset)
        {
            byte[] b;
            b = BitConverter.GetBytes(bTag);
            memstrm.WriteByte(b[0]);
            memstrm.WriteByte(b[1]);
            b = BitConverter.GetBytes(bType);
            memstrm.WriteByte(b[0]);
            memstrm.WriteByte(b[1]);
            b = BitConverter.GetBytes(bCount);
            memstrm.WriteByte(b[0]);
            memstrm.WriteByte(b[1]);
            memstrm.WriteByte(b[2]);
            memstrm.WriteByte(b[3]);
            b = BitConverter.GetBytes(bOffset);
            memstrm.WriteByte(b[0]);
            memstrm.WriteByte(b[1]);
            memstrm.WriteByte(b[2]);
            memstrm.WriteByte(b[3]);
            return true;
        }

        /// <summary>
        /// Replaces each page's strip tags with placeholder offsets of zero and byte counts taken
        /// from the image lengths; a page with one strip gets scalar values, and a page with
        /// several strips gets arrays.
        /// </summary>
        private void TractaTagsImatge()
        {
            foreach (TIFFPage tpage in tiffdoc)
            {
                int[] readdata = new int[tpage.ImageCount];
                int[] StripByteCounts = new int[tpage.ImageCount];
                int lIndex = 0;
                foreach (TIFFImage image in tpage)
                {
                    readdata[lIndex] = 0;
                    StripByteCounts[lIndex] = image.Data.Length;
                    lIndex++;
                }
                TIFFTag Tag_StripOffsets;
                TIFFTag Tag_StripByteCounts;
                if (readdata.Length == 1)
                {
                    Tag_StripOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, readdata[0], TIFFTag.DataType.Long, 1, "StripOffsets", "Offsets of Strips");
                    Tag_StripByteCounts = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, StripByteCounts[0], TIFFTag.DataType.Long, 1, "StripByteCounts", "Byte Counts of Strips");
                }
                else
                {
                    Tag_StripOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, readdata, TIFFTag.DataType.Long, readdata.Length, "StripOffsets", "Offsets of Strips");
                    Tag_StripByteCounts = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, StripByteCounts, TIFFTag.DataType.Long, StripByteCounts.Length, "StripByteCounts", "Byte Counts of Strips");
                }
                if (tpage.PageTIFFInfo.TagExists("StripOffsets"))
                    tpage.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.StripOffsets);
                if (tpage.PageTIFFInfo.TagExists("StripByteCounts"))
                    tpage.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.StripByteCounts);

                tpage.PageTIFFInfo.AddTag(Tag_StripOffsets);
                tpage.PageTIFFInfo.AddTag(Tag_StripByteCounts);
            }
        }

        /// <summary>
        /// Writes the strip bytes and puts their real positions into the StripOffsets tag that
        /// TractaTagsImatge added; the byte counts stay as that method set them.
        /// </summary>
        private void EscriuImatges()
        {
            foreach (TIFFPage tpage in tiffdoc)
            {
                int[] StripOffsets = new int[tpage.ImageCount];
                int[] StripByteCounts = new int[tpage.ImageCount];
                int lIndex = 0;
                foreach (TIFFImage image in tpage)
                {
                    StripOffsets[lIndex] = (int)memstrm.Position;
                    StripByteCounts[lIndex] = image.Data.Length;
                    memstrm.Write(image.Data, 0, image.Data.Length);
                    lIndex++;
                }
                if (StripOffsets.Length == 1)
                {
                    tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripOffsets).TagData = StripOffsets[0];
                }
                else
                {
                    tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripOffsets).TagData = StripOffsets;
                }
            }

        }

        /// <summary>
        /// Capacity estimate of all strip bytes plus 1024 per page for the header and tags: two
        /// pages of 10,000 bytes each give 22,048. The MemoryStream grows beyond this if needed.
        /// </summary>
        private int AproximateSize()
        {
            int iret = 0;
            foreach (TIFFPage tpage in tiffdoc)
            {
                foreach (TIFFImage image in tpage)
                {
                    iret += image.Data.Length;
                }
            }
            return iret + 1024 * tiffdoc.PageCount;
        }

        /// <summary>
        /// Writes every strip in page order and records where each one starts; a page with one
        /// strip gets scalar tags, and a page with more strips gets arrays of Long.
        /// </summary>
        private void WriteImageData()
        {
            foreach (TIFFPage tpage in tiffdoc)
            {
                TIFFTag Tag_StripOffsets;
                TIFFTag Tag_StripByteCounts;

                int[] StripOffsets = new int[tpage.ImageCount];
                int[] StripByteCounts = new int[tpage.ImageCount];
                int lIndex = 0;
                foreach (TIFFImage image in tpage)
                {
                    StripOffsets[lIndex] = (int)memstrm.Position;
                    StripByteCounts[lIndex] = image.Data.Length;
                    memstrm.Write(image.Data, 0, image.Data.Length);
                    lIndex++;
                }
                if (StripOffsets.Length == 1)
                {
                    Tag_StripOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, StripOffsets[0], TIFFTag.DataType.Long, 1, "StripOffsets", "Offsets of Strips");
                    Tag_StripByteCounts = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, StripByteCounts[0], TIFFTag.DataType.Long, 1, "StripByteCounts", "Byte Counts of Strips");
                }
                else
                {
                    Tag_StripOffsets = new TIFFTag(TIFFTag.CodeValue.StripOffsets, StripOffsets, TIFFTag.DataType.Long, StripOffsets.Length, "StripOffsets", "Offsets of Strips");
                    Tag_StripByteCounts = new TIFFTag(TIFFTag.CodeValue.StripByteCounts, StripByteCounts, TIFFTag.DataType.Long, StripByteCounts.Length, "StripByteCounts", "Byte Counts of Strips");
                }
                tpage.PageTIFFInfo.AddTag(Tag_StripOffsets);
                tpage.PageTIFFInfo.AddTag(Tag_StripByteCounts);
            }
        }

        public void ArreglaJpegTiff()
        {
            foreach (TIFFPage tpage in tiffdoc)
            {
                // Only a single-strip page keeps JPEGIFOffset, pointed at that strip's offset and
                // length; every other page loses both JPEG interchange tags. This needs the strip
                // tags that WriteImageData adds first.
                if (tpage.ImageCount == 1 && tpage.PageTIFFInfo.TagExists(TIFFTag.CodeValue.JPEGIFOffset))
                {
                    tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.JPEGIFOffset).TagData = tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripOffsets).TagData;
                    tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.JPEGIFByteCount).TagData = tpage.PageTIFFInfo.GetTag(TIFFTag.CodeValue.StripByteCounts).TagData;
                }
                else
                {
                    tpage.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.JPEGIFOffset);
                    tpage.PageTIFFInfo.RemoveTag(TIFFTag.CodeValue.JPEGIFByteCount);
                }
            }
        }

        private void WriteHeader()
        {
            // "II" marks little-endian order. The 4-byte int 42 fills bytes 2 to 5 with 2A 00 00
            // 00, and EscriuTags later overwrites bytes 4 to 7 with the first directory's offset.
            byte[] bytearr = Encoding.ASCII.GetBytes("II");
            memstrm.Write(bytearr, 0, bytearr.Length);
            bytearr = BitConverter.GetBytes(42);
            memstrm.Write(bytearr, 0, bytearr.Length);
        }

        public MemoryStream SalvaTIFF()
        {
            memstrm = new MemoryStream(AproximateSize());
            WriteHeader();
            // Strip data starts at byte 8, after the header and the first directory pointer;
            // MemoryStream fills the gap left by the seek with zeros.
            memstrm.Seek(8, System.IO.SeekOrigin.Begin);
            WriteImageData();
            ArreglaJpegTiff();
            EscriuTagData();
            EscriuTags();
            // The stream's position is left just after the closing zero pointer written by
            // EscriuTags, not at zero, so a caller must seek to the start before reading.
            return (MemoryStream)memstrm;
        }

        public bool SalvaTIFF(Stream strm)
        {
            // Returns false without writing anything when the target cannot both write and seek;
            // otherwise the whole file is built in memory and copied to strm at its current
            // position.
            if (strm.CanWrite && strm.CanSeek)
            {
                memstrm = new MemoryStream(AproximateSize());
                WriteHeader();
                memstrm.Seek(8, System.IO.SeekOrigin.Begin);
                WriteImageData();
                ArreglaJpegTiff();
                EscriuTagData();
                EscriuTags();
                ((MemoryStream)memstrm).WriteTo(strm);
                return true;
            }
            else return false;
        }

    }
}
