/*
 * Reads a TIFF from a stream or a file in one of two ways. ReadTags parses only each page's tag
 * directory, so GetPage and GetPageSize can later load the strips of a single page on demand. Read
 * parses every page, loads all strip bytes into a TIFFDocument and can decode them. Both paths
 * share the stream, the page count and the same strip-splitting logic, where each strip becomes a
 * TIFFImage and the last strip takes whatever rows are left. ReadTags or Read must run before any
 * page access; until then the page count is zero and GetPage returns null.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Drawing;

namespace Galvelor.GARRATRA.Tiff
{
    public class TIFFReader : IDisposable
    {
        /// <summary>
        /// Whole document filled by Read; when it is set, GetPage and GetPageSize serve pages from
        /// it instead of from tifftags.
        /// </summary>
        private TIFFDocument tiffdoc;
        /// <summary>
        /// Set by whichever of ReadTags or Read ran last, and it bounds every page index check.
        /// </summary>
        private int numpages;
        /// <summary>
        /// Stays null when the given stream or file is empty, because both constructors keep it
        /// only when Length is positive.
        /// </summary>
        private Stream strm = null;
        private List<TIFFInfo> tifftags; // Per a lectura Sense dades.

        public TIFFReader(Stream fileTIFF)
        {
            // An empty stream is not kept, so later reads work on a null stream.
            if (fileTIFF.Length > 0)
            {
                strm = fileTIFF;
            }
        }

        public TIFFReader(string fileName)
        {
            Stream fileTIFF;
            // Opened read-only; the reader releases it through Close or Dispose.
            fileTIFF = new FileStream(fileName, FileMode.Open, FileAccess.Read);
            if (fileTIFF.Length > 0)
            {
                strm = fileTIFF;
            }
        }

        /// <summary>
        /// Resets the state, then asks TIFFInfo.ReadTiff for one tag set per page and returns their
        /// count; any failure is rethrown wrapped, with the original as the inner exception.
        /// </summary>
        public int ReadTags()
        {
            numpages = 0;
            tifftags = null;
            try
            {
                tifftags = TIFFInfo.ReadTiff(strm);
                numpages = tifftags.Count;
                return numpages;
            }
            catch (Exception ex)
            {
                throw new Exception("Error de lectura del Tiff.", ex);
            }
        }

        /// <param name="numPage">Número de pàgina.</param>
        public TIFFDocument GetPage(int numPage)
        {
            // Indices are zero-based; an index out of range, or a call before any read, gives null
            // rather than an exception.
            if (numPage < 0  || numPage >= numpages)
            {
                return null;
            }
            if (tiffdoc == null && tifftags == null)
            {
                return null;
            }
            // The result is always a one-page document, whichever source the page comes from.
            TIFFDocument tiffDocPage = new TIFFDocument();
            if (tiffdoc != null)
            {
                tiffDocPage.AddPage(tiffdoc.GetPage(numPage));
                return tiffDocPage;
            }
            TIFFInfo tagsTiff = tifftags[numPage];
            TIFFImage image = null;
            byte[] arrData;
            // These casts require StripOffsets and StripByteCounts to hold int arrays and the size
            // tags to hold single ints; anything else throws InvalidCastException.
            int[] StripOffsets = (int[])tagsTiff.GetTag("StripOffsets").TagData;
            int[] StripByteCounts = (int[])tagsTiff.GetTag("StripByteCounts").TagData;
            int imageWidth = (int)tagsTiff.GetTag("ImageWidth").TagData;
            int imageHeight = (int)tagsTiff.GetTag("ImageLength").TagData;
            // A single strip covers the whole image, so RowsPerStrip is then taken as the height
            // and the tag need not exist.
            int RowsPerStrip = StripOffsets.Length == 1 ? imageHeight : (int)tagsTiff.GetTag("RowsPerStrip").TagData;
            TIFFPage tagsPage;
            // The tag removal further down is done on this page's TIFFInfo, not directly on the
            // tifftags entry.
            tagsPage = new TIFFPage(new TIFFInfo(tagsTiff));
            if ((TIFFInfo.TIFFCompression)tagsTiff.GetTag("Compression").TagData == TIFFInfo.TIFFCompression.Uncompressed)
            {
                tagsPage.Compressed = false;
            }
            else
            {
                tagsPage.Compressed = true;
            }
            // Every strip except the last gets the full RowsPerStrip rows.
            for (int lIndex = 0; lIndex < StripOffsets.Length - 1; lIndex++)
            {
                arrData = ReadStrip(StripOffsets[lIndex], StripByteCounts[lIndex]);
                image = new TIFFImage(imageWidth, RowsPerStrip);
                image.Add(arrData);
                tagsPage.AddImage(image);
            }
            // The last strip gets the remainder: a height of 100 with 32 rows per strip and 4
            // strips gives 100 - 3*32 = 4 rows; with a single strip it gets the whole height.
            RowsPerStrip = imageHeight - (StripOffsets.Length - 1) * RowsPerStrip;
            arrData = ReadStrip(StripOffsets[StripOffsets.Length - 1], StripByteCounts[StripByteCounts.Length - 1]);
            image = new TIFFImage(imageWidth, RowsPerStrip);
            image.Add(arrData);
            tagsPage.AddImage(image);
            // The strip positions point into the source stream and no longer apply once the bytes
            // live in TIFFImage objects; TIFFWriter adds fresh strip tags when saving.
            tagsPage.PageTIFFInfo.RemoveTag("StripByteCounts");
            tagsPage.PageTIFFInfo.RemoveTag("StripOffsets");
            tiffDocPage.AddPage(tagsPage);
            return tiffDocPage;
        }

        /// <param name="numPage">Página de la que se quiere saber el tamaño.</param>
        /// <returns>El tamaño de la pàgina, ancho y largo de la pàgina-imagen.</returns>
        public Size GetPageSize(int numPage)
        {
            TIFFInfo tagsTiff;
            // An index out of range, or nothing read yet, gives an empty 0x0 size.
            if (numPage < 0 || numPage >= numpages)
            {
                return new Size(0, 0);
            }
            if (tiffdoc == null && tifftags == null)
            {
                return new Size(0, 0);
            }


            if (tiffdoc != null)
            {
                tagsTiff = tiffdoc.GetPage(numPage).PageTIFFInfo;
            }
            else
            {
                tagsTiff = tifftags[numPage];
            }

            // Width and height come from the ImageWidth and ImageLength properties rather than
            // from the raw tag data.
            return new Size(tagsTiff.ImageWidth, tagsTiff.ImageLength);
        }

        /// <summary>
        /// Walks the chain of pages and builds a TIFFPage with its strips for each one, then
        /// optionally decodes them. Any failure, including a stream that is not a TIFF, comes out
        /// as one wrapped exception.
        /// </summary>
        private TIFFDocument ReadPrivado(bool UnCompress)
        {
            tiffdoc = new TIFFDocument();
            numpages = 0;
            try
            {
                bool MorePages;
                TIFFImage image = null;
                do
                {
                    byte[] data;
                    // numpages serves here as the index of the page to parse, and it is
                    // incremented once that page is confirmed as TIFF.
                    TIFFInfo TifInfo = new TIFFInfo(strm, numpages);
                    if (!TifInfo.IsTIFF)
                    {
                        throw (new Exception("Stream or file is not a TIFF file."));
                    }
                    numpages += 1;
                    // The loop continues while the parsed directory reports a following page.
                    MorePages = TifInfo.MorePages;
                    int[] StripOffsets = (int[])TifInfo.GetTag("StripOffsets").TagData;
                    int[] StripByteCounts = (int[])TifInfo.GetTag("StripByteCounts").TagData;
                    int imageWidth = (int)TifInfo.GetTag("ImageWidth").TagData;
                    int imageHeight = (int)TifInfo.GetTag("ImageLength").TagData;
                    int RowsPerStrip = StripOffsets.Length == 1 ? imageHeight : (int)TifInfo.GetTag("RowsPerStrip").TagData;
                    TIFFPage tagsPage;
                    tagsPage = new TIFFPage(TifInfo);
                    if ((TIFFInfo.TIFFCompression)TifInfo.GetTag("Compression").TagData == TIFFInfo.TIFFCompression.Uncompressed)
                    {
                        tagsPage.Compressed = false;
                    }
                    else
                    {
                        tagsPage.Compressed = true;
                    }
                    for (int lIndex = 0; lIndex < StripOffsets.Length - 1; lIndex++)
                    {
                        data = ReadStrip(StripOffsets[lIndex], StripByteCounts[lIndex]);
                        image = new TIFFImage(imageWidth, RowsPerStrip);
                        image.Add(data);
                        tagsPage.AddImage(image);
                    }
                    // Same remainder rule as in GetPage, so one strip gets the full image height.
                    RowsPerStrip = imageHeight - (StripOffsets.Length - 1) * RowsPerStrip;
                    data = ReadStrip(StripOffsets[StripOffsets.Length - 1], StripByteCounts[StripByteCounts.Length - 1]);
                    image = new TIFFImage(imageWidth, RowsPerStrip);
                    image.Add(data);
                    tagsPage.AddImage(image);
                    tagsPage.PageTIFFInfo.RemoveTag("StripByteCounts");
                    tagsPage.PageTIFFInfo.RemoveTag("StripOffsets");
                    tiffdoc.AddPage(tagsPage);
                } while (MorePages);
                if (UnCompress)
                {
                    // Decoding runs only after every page has been loaded.
                    DescomprimirTiff();
                }
                return tiffdoc;
            }
            catch (Exception ex)
            {
                throw new Exception("TIFF file could not be read.", ex);
            }
        }
        
        private byte[] ReadStrip(int offset, int byteCount)
        {
            // Rejects negative offsets or counts and strips that run past the end: a stream length
            // of 1000 with offset 900 and count 200 throws, because 200 > 1000 - 900.
            if (offset < 0 || byteCount < 0 || byteCount > strm.Length - offset)
            {
                throw new InvalidDataException("Strip data lies outside the TIFF stream.");
            }
            strm.Seek(offset, SeekOrigin.Begin);
            byte[] stripData = new byte[byteCount];
            strm.Read(stripData, 0, stripData.Length);
            return stripData;
        }

        /// <summary>
        /// Picks a decoder from the page's Compression tag and returns the decoded bytes of one
        /// strip of imageHeight rows; optional tags fall back to FillOrder 1, Predictor 0,
        /// SamplesPerPixel 1 and T4Options 0.
        /// </summary>
        private byte[] Uncompress(byte[] data, int imageHeight, TIFFInfo TifInfo)
        {
            byte[] dataout = null;
            int fillOrder = TifInfo.TagExists("FillOrder") ? (int)TifInfo.GetTag("FillOrder").TagData : 1;
            int predictor = TifInfo.TagExists("Predictor") ? (int)TifInfo.GetTag("Predictor").TagData : 0;
            int imageWidth = (int)TifInfo.GetTag("ImageWidth").TagData;
            int imageLength = (int)TifInfo.GetTag("ImageLength").TagData;
            int numSamples = TifInfo.TagExists("SamplesPerPixel") ? (int)TifInfo.GetTag("SamplesPerPixel").TagData : 1;  // per RGB
            int t4Options = TifInfo.TagExists("T4Options") ? (int)TifInfo.GetTag("T4Options").TagData : 0;
            switch ((TIFFInfo.TIFFCompression)TifInfo.GetTag("Compression").TagData)
            {
                // Gives null here; DescomprimirTiff only calls this method for the four compressed
                // kinds handled below.
                case TIFFInfo.TIFFCompression.Uncompressed:
                    return dataout;
                case TIFFInfo.TIFFCompression.CCITT_1D_RLE:
                 {
                     TIFF_FaxCCITDecoder decoder_1 = new TIFF_FaxCCITDecoder(fillOrder, imageWidth, imageHeight);
                     return decoder_1.Decode1DData(data, 0, imageHeight);
                 }
                case TIFFInfo.TIFFCompression.Group3_Fax:
                    // Bit 0 of T4Options is the TIFF two-dimensional coding flag and chooses the
                    // decoder's last argument: a T4Options of 5 gives 5 & 1 = 1.
                    if ((t4Options & 1) == 1)
                    {
                        TIFF_FaxCCITDecoder decoder = new TIFF_FaxCCITDecoder(fillOrder, imageWidth, imageHeight);
                        return decoder.Decode1DData(data, 0, imageHeight, 1);
                    }
                    else
                    {
                        TIFF_FaxCCITDecoder decoder_2 = new TIFF_FaxCCITDecoder(fillOrder, imageWidth, imageHeight);
                        return decoder_2.Decode1DData(data, 0, imageHeight, 0);
                    }
                case TIFFInfo.TIFFCompression.Group4_Fax:
                    TIFF_FaxCCITDecoder decoder_4 = new TIFF_FaxCCITDecoder(fillOrder, imageWidth, imageHeight);
                    return decoder_4.Decode2DData(data, 0, imageHeight, 0);
                case TIFFInfo.TIFFCompression.LZW:
                    TIFF_Lzw decoder_3 = new TIFF_Lzw(imageWidth, predictor, numSamples);
                    return decoder_3.Decode(data, imageHeight);
                default:
                    // Any other compression value stops the whole read with this exception.
                    throw new Exception("Compression type " + TifInfo.GetTag("Compression").TagData.ToString() + " not supported in uncompressed mode.");
            }
        }

        /// <summary>
        /// Decodes every strip of each page compressed with CCITT 1D, Group 3, Group 4 or LZW,
        /// using each strip's own height, then marks the page as uncompressed; pages with any other
        /// compression are left unchanged.
        /// </summary>
        private void DescomprimirTiff()
        {
            foreach (TIFFPage page in tiffdoc)
            {
                TIFFInfo pageinfo = page.PageTIFFInfo;
                TIFFInfo.TIFFCompression c = (TIFFInfo.TIFFCompression)pageinfo.GetTag("Compression").TagData;
                switch (c)
                {
                    case TIFFInfo.TIFFCompression.CCITT_1D_RLE:
                    case TIFFInfo.TIFFCompression.Group3_Fax:
                    case TIFFInfo.TIFFCompression.Group4_Fax:
                    case TIFFInfo.TIFFCompression.LZW:
                        foreach (TIFFImage image in page)
                        {
                            image.Data = Uncompress(image.Data, image.Height, pageinfo);
                        }
                        // This keeps the page's tags in line with the decoded strip bytes, and the
                        // FillOrder tag is dropped at the same time.
                        page.PageTIFFInfo.GetTag("Compression").TagData = TIFFInfo.TIFFCompression.Uncompressed;
                        if (page.PageTIFFInfo.TagExists("FillOrder"))
                            page.PageTIFFInfo.RemoveTag("FillOrder");
                        page.Compressed = false;
                        break;
                }
            };                    
        }

        public void Close()
        {
            if (strm != null)
            {
                // A closed stream reports CanRead as false, so repeated Close calls do nothing.
                if (strm.CanRead)
                {
                    strm.Close();
                }
            }
        }

        /// <summary>
        /// Zero until ReadTags or Read has run.
        /// </summary>
        public int PageCount { get { return this.numpages; } }

        public TIFFDocument Read(bool Uncompress)
        {
            return ReadPrivado(Uncompress);
        }

        /// <summary>
        /// Disposes the stream whether or not Close ran before.
        /// </summary>
        public void Dispose()
        {
            if (strm != null)
                strm.Dispose();
        }
    }
}
