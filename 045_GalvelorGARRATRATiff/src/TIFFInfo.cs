/*
 * Reads or builds the tag directory (IFD) of one TIFF page. Capcalera parses the header and fixes
 * the byte order. LlegeixIFD then walks the chain of directories, each call returning the offset
 * of the next one. Numero performs every integer read in that byte order, and LlegeixValor turns
 * each entry's data into a string, byte array, int or double, or an array of them. OmpleTagsJpeg
 * instead replaces the tags with a set derived from a JPEG's markers. Typed getters read a tag's
 * first value through Enter or Resolucio and use a default when the tag is absent.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System;
  using System.Collections.Generic;
  using System.IO;
  using System.Text;

  /// <summary>
  /// Els tags (directori IFD) d'una pàgina TIFF. Llegeix fitxers "II" i "MM".
  /// </summary>
  public class TIFFInfo {

    public enum TIFFCompression {
      Uncompressed = 1,
      CCITT_1D_RLE = 2,
      Group3_Fax = 3,
      Group4_Fax = 4,
      LZW = 5,
      JPEGTIFF_OLD = 6,
      JPEGTIFF_JPEG = 7
    }

    /// <summary>
    /// Display names for known codes; LlegeixIFD names any other code "Tag" plus its number, e.g.
    /// code 700 becomes "Tag700".
    /// </summary>
    private static readonly Dictionary<int, string> noms = new Dictionary<int, string> {
      {254, "NewSubfileType"}, {256, "ImageWidth"}, {257, "ImageLength"}, {258, "BitsPerSample"},
      {259, "Compression"}, {262, "PhotometricInterpretation"}, {266, "FillOrder"},
      {269, "DocumentName"}, {270, "ImageDescription"}, {271, "Make"}, {272, "Model"},
      {273, "StripOffsets"}, {274, "Orientation"}, {277, "SamplesPerPixel"}, {278, "RowsPerStrip"},
      {279, "StripByteCounts"}, {282, "XResolution"}, {283, "YResolution"},
      {284, "PlanarConfiguration"}, {292, "T4Options"}, {293, "T6Options"}, {296, "ResolutionUnit"},
      {305, "Software"}, {306, "DateTime"}, {317, "Predictor"}, {320, "ColorMap"},
      {347, "JPEGTables"}, {512, "JPEGProc"}, {513, "JPEGIFOffset"}, {514, "JPEGIFByteCount"},
      {530, "YCbCrSubSampling"}, {531, "YCbCrPositioning"}
    };

    private List<TIFFTag> tags = new List<TIFFTag>();
    private bool isTiff;
    private bool morePages;

    public TIFFInfo() {
    }

    /// <summary>Còpia dels tags d'una altra pàgina.</summary>
    public TIFFInfo(TIFFInfo origen) {
      // The list is new, so adding or removing tags on this page leaves the source's list
      // unchanged; each element comes from Copia.
      foreach (TIFFTag t in origen.tags) tags.Add(t.Copia());
      isTiff = origen.isTiff;
      morePages = origen.morePages;
    }

    /// <summary>Llegeix els tags de la pàgina <paramref name="page"/> (des de 0).</summary>
    public TIFFInfo(Stream strm, int page) {
      bool bigEndian;
      long ifd = Capcalera(strm, out bigEndian);
      // Earlier directories are read into throwaway instances only to follow their next offset. If
      // the file has fewer than page+1 directories, the chain reaches 0 and this instance keeps no
      // tags. A non-TIFF header (-1) also leaves it empty instead of throwing, unlike ReadTiff.
      for (int i = 0; i < page && ifd > 0; i++) {
        ifd = new TIFFInfo().LlegeixIFD(strm, bigEndian, ifd);
      }
      if (ifd > 0) LlegeixIFD(strm, bigEndian, ifd);
    }

    /// <summary>Llegeix els tags de totes les pàgines.</summary>
    public static List<TIFFInfo> ReadTiff(Stream strm) {
      bool bigEndian;
      long ifd = Capcalera(strm, out bigEndian);
      if (ifd < 0) throw new InvalidDataException("Stream or file is not a TIFF file.");
      List<TIFFInfo> pagines = new List<TIFFInfo>();
      HashSet<long> llegits = new HashSet<long>();
      // HashSet.Add returns false for an offset already read, so a directory chain that loops back
      // ends instead of repeating pages forever.
      while (ifd > 0 && llegits.Add(ifd)) {
        TIFFInfo info = new TIFFInfo();
        ifd = info.LlegeixIFD(strm, bigEndian, ifd);
        pagines.Add(info);
      }
      return pagines;
    }

    public bool IsTIFF { get { return isTiff; } }
    public bool MorePages { get { return morePages; } }
    public List<TIFFTag> TIFFTags { get { return tags; } }
    public int FieldCount { get { return tags.Count; } }

    /// <summary>
    /// Missing dimensions read as 0; a missing Compression reads as 1, Uncompressed.
    /// </summary>
    public int ImageWidth { get { return Enter(256, 0); } }
    public int ImageLength { get { return Enter(257, 0); } }
    public TIFFCompression Compression { get { return (TIFFCompression)Enter(259, 1); } }

    /// <summary>Resolució horitzontal en píxels per polzada.</summary>
    public double XResolution { get { return Resolucio(282); } }

    /// <summary>Resolució vertical en píxels per polzada.</summary>
    public double YResolution { get { return Resolucio(283); } }

    public TIFFTag GetTag(string name) { return tags.Find(t => t.TagName == name); }
    public TIFFTag GetTag(int code) { return tags.Find(t => t.TagNumber == code); }
    public TIFFTag GetTag(TIFFTag.CodeValue code) { return GetTag((int)code); }

    public bool TagExists(string name) { return GetTag(name) != null; }
    public bool TagExists(int code) { return GetTag(code) != null; }
    public bool TagExists(TIFFTag.CodeValue code) { return GetTag(code) != null; }

    public void RemoveTag(string name) { tags.RemoveAll(t => t.TagName == name); }
    public void RemoveTag(int code) { tags.RemoveAll(t => t.TagNumber == code); }
    public void RemoveTag(TIFFTag.CodeValue code) { RemoveTag((int)code); }

    public void AddTag(TIFFTag tag) { tags.Add(tag); }
    public TIFFTag GetIdxTag(int index) { return tags[index]; }
    public void SetIdxTag(int index, TIFFTag tag) { tags[index] = tag; }

    /// <summary>
    /// Omple els tags d'una pàgina JPEG en TIFF (compressió JPEG antiga, tot el JPEG en una tira)
    /// a partir de les marques del JPEG. Retorna false si no és un JPEG vàlid.
    /// </summary>
    public bool OmpleTagsJpeg(byte[] jpeg) {
      if (!JPegParser.VerificaJpeg(jpeg)) return false;
      Marcadors marques = new JPegParser().Parse(jpeg);
      // Height, width and component count come from the first baseline (SOF0) or progressive
      // (SOF2) frame header.
      Marcador sof = marques.Find(m => m.tipus == JpegMarkers.SOF0 || m.tipus == JpegMarkers.SOF2);
      if (sof == null) return false;
      int alt = sof.LlegeixEnter(5);
      int ample = sof.LlegeixEnter(7);
      int comps = sof.bytes[sof.posicio + 9];
      double resX = 72, resY = 72;
      int unitat = 2;
      Marcador app0 = marques.Find(m => m.tipus == JpegMarkers.APP0);
      if (app0 != null && app0.offsetTotal >= 16 && Encoding.ASCII.GetString(app0.bytes, app0.posicio + 4, 4) == "JFIF"
          && app0.bytes[app0.posicio + 11] != 0 && app0.LlegeixEnter(12) > 0 && app0.LlegeixEnter(14) > 0) {
        // JFIF unit 1 (dots per inch) maps to TIFF unit 2 (inch), and JFIF unit 2 (dots per cm)
        // maps to TIFF unit 3 (centimetre). The densities are copied as they are, so 118 per cm
        // stays 118 with unit 3.
        unitat = app0.bytes[app0.posicio + 11] == 2 ? 3 : 2;
        resX = app0.LlegeixEnter(12);
        resY = app0.LlegeixEnter(14);
      }
      tags.Clear();
      AddTag(new TIFFTag(256, ample, TIFFTag.DataType.Long, 1, "ImageWidth", "Image Width"));
      AddTag(new TIFFTag(257, alt, TIFFTag.DataType.Long, 1, "ImageLength", "Image Length"));
      if (comps == 1) {
        AddTag(new TIFFTag(258, 8, TIFFTag.DataType.Short, 1, "BitsPerSample", "Bits per Sample"));
      } else {
        int[] bits = new int[comps];
        for (int i = 0; i < comps; i++) bits[i] = 8;
        AddTag(new TIFFTag(258, bits, TIFFTag.DataType.Short, comps, "BitsPerSample", "Bits per Sample"));
      }
      AddTag(new TIFFTag(259, (int)TIFFCompression.JPEGTIFF_OLD, TIFFTag.DataType.Short, 1, "Compression", "Compression"));
      // Photometric interpretation: 3 components give 6 (YCbCr), 1 gives 1 (BlackIsZero), and any
      // other count gives 5 (Separated).
      AddTag(new TIFFTag(262, comps == 3 ? 6 : (comps == 1 ? 1 : 5), TIFFTag.DataType.Short, 1, "PhotometricInterpretation", "Photometric Interpretation"));
      AddTag(new TIFFTag(277, comps, TIFFTag.DataType.Short, 1, "SamplesPerPixel", "Samples per Pixel"));
      // RowsPerStrip equals the image height, so the whole JPEG forms one strip.
      AddTag(new TIFFTag(278, alt, TIFFTag.DataType.Long, 1, "RowsPerStrip", "Rows per Strip"));
      AddTag(new TIFFTag(282, resX, TIFFTag.DataType.Rational, 1, "XResolution", "X Resolution"));
      AddTag(new TIFFTag(283, resY, TIFFTag.DataType.Rational, 1, "YResolution", "Y Resolution"));
      AddTag(new TIFFTag(296, unitat, TIFFTag.DataType.Short, 1, "ResolutionUnit", "Resolution Unit"));
      AddTag(new TIFFTag(512, 1, TIFFTag.DataType.Short, 1, "JPEGProc", "JPEG Process"));
      AddTag(new TIFFTag(TIFFTag.CodeValue.JPEGIFOffset, 0, TIFFTag.DataType.Long, 1, "JPEGIFOffset", "JPEG Interchange Format"));
      AddTag(new TIFFTag(TIFFTag.CodeValue.JPEGIFByteCount, 0, TIFFTag.DataType.Long, 1, "JPEGIFByteCount", "JPEG Interchange Format Length"));
      if (comps == 3) {
        // Sampling factors of the first component, with horizontal in the high nibble and vertical
        // in the low one: 0x22 gives {2, 2}.
        int hv = sof.bytes[sof.posicio + 11];
        AddTag(new TIFFTag(530, new int[] { hv >> 4, hv & 15 }, TIFFTag.DataType.Short, 2, "YCbCrSubSampling", "YCbCr Subsampling"));
      }
      isTiff = true;
      return true;
    }

    private int Enter(int code, int defecte) {
      TIFFTag t = GetTag(code);
      if (t == null) return defecte;
      Array a = t.TagData as Array;
      return Convert.ToInt32(a != null ? a.GetValue(0) : t.TagData);
    }

    private double Resolucio(int code) {
      TIFFTag t = GetTag(code);
      if (t == null) return 0;
      Array a = t.TagData as Array;
      double res = Convert.ToDouble(a != null ? a.GetValue(0) : t.TagData);
      // With ResolutionUnit 3 (centimetre) the value is converted to per inch: 118.11 per cm ×
      // 2.54 ≈ 300. A missing unit counts as 2, inch, and is left unchanged.
      return Enter(296, 2) == 3 ? res * 2.54 : res;
    }

    /// <summary>Llegeix la capçalera; retorna la posició del primer IFD o -1 si no és un TIFF.</summary>
    private static long Capcalera(Stream strm, out bool bigEndian) {
      bigEndian = false;
      // The header is 8 bytes: the byte-order mark, the number 42 and the offset of the first
      // directory.
      if (strm == null || strm.Length < 8) return -1;
      strm.Seek(0, SeekOrigin.Begin);
      int b0 = strm.ReadByte(), b1 = strm.ReadByte();
      if (b0 == 'M' && b1 == 'M') bigEndian = true;
      else if (b0 != 'I' || b1 != 'I') return -1;
      if (Numero(strm, bigEndian, 2) != 42) return -1;
      return Numero(strm, bigEndian, 4);
    }

    private static long Numero(Stream strm, bool bigEndian, int mida) {
      long n = 0;
      for (int i = 0; i < mida; i++) {
        int b = strm.ReadByte();
        if (b < 0) throw new EndOfStreamException("TIFF truncat.");
        // Big-endian shifts the earlier bytes up; little-endian places byte i at bit 8·i. E.g.
        // bytes 2A 00 read as 42 in "II" order, and 00 2A read as 42 in "MM" order.
        n = bigEndian ? (n << 8) | (long)b : n | ((long)b << (8 * i));
      }
      return n;
    }

    /// <summary>Llegeix el directori de la posició donada; retorna la posició del següent (0 si no n'hi ha).</summary>
    private long LlegeixIFD(Stream strm, bool bigEndian, long posicio) {
      strm.Seek(posicio, SeekOrigin.Begin);
      // A directory is a 2-byte entry count, then 12-byte entries, then the 4-byte offset of the
      // next directory.
      int numTags = (int)Numero(strm, bigEndian, 2);
      for (int i = 0; i < numTags; i++) {
        // Reading a value moves the stream elsewhere, so each entry is located again from the
        // directory start.
        strm.Seek(posicio + 2 + 12 * i, SeekOrigin.Begin);
        int codi = (int)Numero(strm, bigEndian, 2);
        int tipus = (int)Numero(strm, bigEndian, 2);
        long nombre = Numero(strm, bigEndian, 4);
        if (!Enum.IsDefined(typeof(TIFFTag.DataType), tipus)) continue;
        TIFFTag.DataType dt = (TIFFTag.DataType)tipus;
        long mida = nombre * TIFFTag.MidaTipus(dt);
        // Values of at most 4 bytes sit inline in the entry, at the current position; larger ones
        // are reached through a 4-byte offset. E.g. 2 Shorts (4 bytes) are inline, but 2 Longs (8
        // bytes) are not.
        long dades = mida > 4 ? Numero(strm, bigEndian, 4) : strm.Position;
        // Entries with a count of zero, or with data that would run past the end of the stream,
        // are dropped without being read.
        if (nombre == 0 || dades + mida > strm.Length) continue;
        strm.Seek(dades, SeekOrigin.Begin);
        string nom;
        if (!noms.TryGetValue(codi, out nom)) nom = "Tag" + codi;
        // StripOffsets (273) and StripByteCounts (279) stay arrays even with a single strip, so
        // callers can always index them.
        object valor = LlegeixValor(strm, bigEndian, dt, (int)nombre, codi == 273 || codi == 279);
        tags.Add(new TIFFTag(codi, valor, dt, (int)nombre, nom, nom));
      }
      strm.Seek(posicio + 2 + 12 * numTags, SeekOrigin.Begin);
      long seguent = Numero(strm, bigEndian, 4);
      isTiff = true;
      morePages = seguent != 0;
      return seguent;
    }

    private static object LlegeixValor(Stream strm, bool bigEndian, TIFFTag.DataType dt, int nombre, bool semprellista) {
      switch (dt) {
        case TIFFTag.DataType.ASCII:
        case TIFFTag.DataType.Byte:
        case TIFFTag.DataType.Undefined: {
            byte[] b = new byte[nombre];
            strm.Read(b, 0, nombre);
            if (dt != TIFFTag.DataType.ASCII) return b;
            string s = Encoding.ASCII.GetString(b);
            // An ASCII value ends at its first NUL byte; without one, the whole string is kept.
            int fi = s.IndexOf('\0');
            return fi >= 0 ? s.Substring(0, fi) : s;
          }
        case TIFFTag.DataType.Short:
        case TIFFTag.DataType.Long: {
            int[] v = new int[nombre];
            for (int i = 0; i < nombre; i++) v[i] = (int)Numero(strm, bigEndian, TIFFTag.MidaTipus(dt));
            // A single Short or Long becomes a plain int; several become an int[].
            if (nombre == 1 && !semprellista) return v[0];
            return v;
          }
        default: {
            double[] v = new double[nombre];
            for (int i = 0; i < nombre; i++) {
              if (dt == TIFFTag.DataType.Double) {
                v[i] = BitConverter.Int64BitsToDouble(Numero(strm, bigEndian, 8));
              } else {
                long num = Numero(strm, bigEndian, 4), den = Numero(strm, bigEndian, 4);
                // For SRational the 32-bit values are reinterpreted as signed, so 0xFFFFFFFF
                // becomes -1.
                if (dt == TIFFTag.DataType.SRational) { num = (int)num; den = (int)den; }
                // A zero denominator yields 0 instead of dividing.
                v[i] = den == 0 ? 0 : (double)num / den;
              }
            }
            if (nombre == 1) return v[0];
            return v;
          }
      }
    }
  }
}
