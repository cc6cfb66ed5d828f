/*
 * Splits a JPEG byte array into its marker segments and reads fields from SOF0 and SOS headers for
 * display. Parse walks the array from the start. LlegeixMarca checks for the 0xFF prefix, and
 * CalculaMarca maps the code byte to a JpegMarkers value and measures the segment. Length-prefixed
 * segments are measured with RecalculaPos, and the entropy-coded data after SOS and restart
 * markers is skipped with BuscaMarcador. Each resulting Marcador keeps a reference to the same
 * array plus its start and sizes, so no bytes are copied. The static helpers write SOI/EOI bytes,
 * test whether an array decodes as an image, and read big-endian integers and nibbles through a
 * shared position cursor.
 */
namespace Galvelor.GARRATRA.Tiff {

  using System;
  using System.Text;
  using System.IO;
  using System.Drawing;
  using System.Drawing.Imaging;

  public class JPegParser {

    public static void EscriuSOI(Stream strm) {
      strm.WriteByte(0xff);
      strm.WriteByte(0xd8);
    }

    public static void EscriuEOI(Stream strm) {
      strm.WriteByte(0xff);
      strm.WriteByte(0xd9);
    }

    /// <summary>
    /// Collects segments until LlegeixMarca returns null: at the end of the array, at a byte that
    /// is not 0xFF, or when 0xFF is the last byte. Parsing stops there without failing, so the list
    /// can end before any EOI. Bad segment lengths surface as InvalidDataException from
    /// RecalculaPos.
    /// </summary>
    public Marcadors Parse(byte[] arr) {
      Marcadors m = new Marcadors();
      int posicio = 0;
      Marcador mrc = null;
      mrc = LlegeixMarca(arr, ref posicio);
      while (mrc != null) {
        m.Add(mrc);
        mrc = LlegeixMarca(arr, ref posicio);
      }
      return m;
    }

    /// <summary>
    /// Moves posicio from the 0xFF to the code byte before handing over; CalculaMarca then moves it
    /// to where the next segment should begin.
    /// </summary>
    private Marcador LlegeixMarca(byte[] arr, ref int posicio) {
      if (posicio >= arr.Length) return null;
      if (arr[posicio] != 0xff) return null;
      posicio++;
      if (posicio >= arr.Length) return null;
      return CalculaMarca(arr, ref posicio);
    }

    /// <summary>
    /// The Marcador starts at the 0xFF byte (posIni) and gets two sizes: the header length and the
    /// total length including any scan data. SOI and EOI are 2 bytes; length-prefixed segments are
    /// 2 plus their length field, e.g. a DQT with length bytes 00 43 (67) spans 69 bytes. Unlisted
    /// codes fall to the default, are still treated as length-prefixed, and keep the raw code with
    /// type UNK.
    /// </summary>
    private Marcador CalculaMarca(byte[] arr, ref int posicio) {
      int offset = 0;
      int posIni = posicio - 1;
      int sumaOffset;
      byte codi = arr[posicio];
      switch (codi) {
        case 0xd8: posicio++; return new Marcador(JpegMarkers.SOI, arr, posIni, 2, 2);
        case 0xd9: posicio++; return new Marcador(JpegMarkers.EOI, arr, posIni, 2, 2);
        case 0xdd: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.DRI, arr, posIni, sumaOffset + 2, sumaOffset + 2);

        case 0xc0: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.SOF0, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xc2: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.SOF2, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xc4: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.DHT, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xdb: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.DQT, arr, posIni, sumaOffset + 2, sumaOffset + 2);

        // The header is measured by its length field, then BuscaMarcador extends the segment over
        // the entropy-coded bytes up to the next real marker. So offset is the header size and
        // offsetTotal adds the scan data, a split that Marcador.EscriuDadesMarcador relies on to
        // write only the data.
        case 0xda: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.SOS, arr, posIni, sumaOffset + 2, sumaOffset + offset + 2);

        // Restart markers have no length field: the header is just the 2 marker bytes and the rest
        // of the segment is scan data running to the next marker.
        case 0xd0: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST0, arr, posIni, 2, offset + 2);
        case 0xd1: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST1, arr, posIni, 2, offset + 2);
        case 0xd2: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST2, arr, posIni, 2, offset + 2);
        case 0xd3: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST3, arr, posIni, 2, offset + 2);
        case 0xd4: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST4, arr, posIni, 2, offset + 2);
        case 0xd5: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST5, arr, posIni, 2, offset + 2);
        case 0xd6: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST6, arr, posIni, 2, offset + 2);
        case 0xd7: posicio++; offset = BuscaMarcador(arr, ref posicio); return new Marcador(JpegMarkers.RST7, arr, posIni, 2, offset + 2);

        case 0xe0: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP0, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe1: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP1, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe2: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP2, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe3: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP3, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe4: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP4, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe5: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP5, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe6: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP6, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe7: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP7, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe8: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP8, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xe9: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP9, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xea: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP10, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xeb: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP11, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xec: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP12, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xed: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP13, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xee: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP14, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xef: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.APP15, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xfe: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.COM, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        case 0xdc: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(JpegMarkers.COM, arr, posIni, sumaOffset + 2, sumaOffset + 2);
        default: posicio++; sumaOffset = RecalculaPos(arr, ref posicio); return new Marcador(codi, arr, posIni, sumaOffset + 2, sumaOffset + 2);
      }
    }

    /// <summary>
    /// Reads the big-endian 16-bit length at pos, which counts its own two bytes, and advances pos
    /// by it. Example: bytes 00 10 at pos 20 give 16 and leave pos at 36. A truncated field, a
    /// value below 2, or a value running past the array end throws InvalidDataException.
    /// </summary>
    private int RecalculaPos(byte[] arr, ref int pos) {
      if (pos + 1 >= arr.Length) throw new InvalidDataException("Segment JPEG truncat.");
      int totalAdvance = (arr[pos] << 8) + arr[pos + 1];
      if (totalAdvance < 2 || totalAdvance > arr.Length - pos) throw new InvalidDataException("Longitud de segment JPEG incorrecta.");
      pos += totalAdvance;
      return totalAdvance;
    }

    /// <summary>
    /// Scans for the next 0xFF followed by a byte other than 0x00, so stuffed FF 00 pairs inside
    /// scan data are passed over. On a hit it moves pos to that 0xFF and returns the bytes skipped.
    /// If none is found it returns 0 and leaves pos unchanged.
    /// </summary>
    private int BuscaMarcador(byte[] arr, ref int pos) {
      for (int j = pos; j < arr.Length - 1; j++) {
        if (arr[j] == 0xff && arr[j + 1] != 0x00) {
          int total = j - pos;
          pos = j;
          return total;
        }
      }
      return 0;
    }

    /// <summary>
    /// Returns true only for arrays of at least 32 bytes that pass both byte checks and decode as a
    /// System.Drawing Bitmap; any decode exception yields false. Each byte check rejects only when
    /// both its start-of-array and end-of-array byte differ.
    /// </summary>
    public static bool VerificaJpeg(byte[] jpeg) {
      if (jpeg.Length < 32) return false;
      if (jpeg[0] != 0xFF && jpeg[jpeg.Length - 2] != 0xFF) return false;
      if (jpeg[1] != 0xD8 && jpeg[jpeg.Length - 1] != 0xD9) return false;
      try {
        MemoryStream ms = new MemoryStream(jpeg);
        Bitmap bmp = new Bitmap(ms);
        ms.Dispose();
        bmp.Dispose();
      } catch (Exception) {
        return false;
      }
      return true;
    }

    /// <summary>
    /// Returns the high nibble without moving pos, so it must be paired with a following
    /// Llegeix58bits, which returns the low nibble and advances. For 0x21 the pair yields 2 then 1.
    /// </summary>
    public static int Llegeix14bits(byte[] arr, ref int pos) {
      return arr[pos] >> 4;
    }

    public static int Llegeix58bits(byte[] arr, ref int pos) {
      int ret = (arr[pos] % 16);
      pos ++;
      return ret;
    }

    public static int LlegeixInt(byte[] arr, ref int pos) {
      int ret = (arr[pos] << 8) + arr[pos + 1];
      pos += 2;
      return ret;
    }

    public static int LlegeixByte(byte[] arr, ref int pos) {
      byte b = arr[pos];
      pos++;
      return b;
    }

    /// <summary>
    /// Formats a baseline frame header found at pos: length, precision, lines, samples per line,
    /// component count, then per component its id, H and V sampling nibbles and quantization table.
    /// If the bytes at pos are not FF C0, only a newline is returned.
    /// </summary>
    public static string LlegeixSOF(byte[] arr, int pos) {
      int posIni = pos;
      StringBuilder sb = new StringBuilder(100);
      if (arr[posIni] == 0xff && arr[posIni+1] == 0xc0) {
        posIni += 2;
        int tamany = LlegeixInt(arr, ref posIni);
        sb.Append("Tamany: ");
        sb.Append(tamany);
        int sample = LlegeixByte(arr, ref posIni);
        sb.Append("\tSample: ");
        sb.Append(sample);
        int linias = LlegeixInt(arr, ref posIni);
        sb.Append("\tLineas: ");
        sb.Append(linias);
        int samplesLinia = LlegeixInt(arr, ref posIni);
        sb.Append("\tsamplesLinea: ");
        sb.Append(samplesLinia);
        int imageComponents = LlegeixByte(arr, ref posIni);
        sb.Append("\tImageComponents: ");
        sb.Append(imageComponents);
        int[] Cn = new int[imageComponents];
        int[] Hn = new int[imageComponents];
        int[] Vn = new int[imageComponents];
        int[] Tqn = new int[imageComponents];
        for (int j = 0; j < imageComponents; j++) {
          Cn[j] = LlegeixByte(arr, ref posIni);
          Hn[j] = Llegeix14bits(arr, ref posIni);
          Vn[j] = Llegeix58bits(arr, ref posIni);
          Tqn[j] = LlegeixByte(arr, ref posIni);
          sb.Append("\tCn: ");
          sb.Append(Cn[j]);
          sb.Append("\tHn: ");
          sb.Append(Hn[j]);
          sb.Append("\tVn: ");
          sb.Append(Vn[j]);
          sb.Append("\tTqn: ");
          sb.Append(Tqn[j]);
        }
      }
      sb.Append("\n");
      return sb.ToString();  
    }

    /// <summary>
    /// Formats a scan header at pos, or only a newline if the bytes are not FF DA. The component
    /// entries (2 bytes each: selector, then DC/AC table nibbles) are followed by the spectral and
    /// approximation bytes, which are printed again for every component.
    /// </summary>
    public static string LlegeixSOS(byte[] arr, int pos) {
      int posIni = pos;
      StringBuilder sb = new StringBuilder(100);
      if (arr[posIni] == 0xff && arr[posIni + 1] == 0xda) {
        posIni += 2;
        int tamany = LlegeixInt(arr, ref posIni);
        sb.Append("Tamany: ");
        sb.Append(tamany);
        int imageComponents = LlegeixByte(arr, ref posIni);
        sb.Append("\tImageComponents: ");
        sb.Append(imageComponents);
        int[] Cs = new int[imageComponents];
        int[] Td = new int[imageComponents];
        int[] Ta = new int[imageComponents];
        int[] Ss = new int[imageComponents];
        int[] Se = new int[imageComponents];
        int[] Ah = new int[imageComponents];
        int[] Al = new int[imageComponents];
        for (int j = 0; j < imageComponents; j++) {
          Cs[j] = LlegeixByte(arr, ref posIni);
          Td[j] = Llegeix14bits(arr, ref posIni);
          Ta[j] = Llegeix58bits(arr, ref posIni);
          // Points at the Ss byte just past the remaining component entries without moving posIni.
          // With 3 components, after entry 0 posIni sits at entry 1, and 2*(3-0-1)=4 bytes further
          // lies Ss; for the last entry the distance is 0.
          int posScan = posIni + 2 * (imageComponents - j - 1);
          Ss[j] = LlegeixByte(arr, ref posScan);
          Se[j] = LlegeixByte(arr, ref posScan);
          Ah[j] = Llegeix14bits(arr, ref posScan);
          Al[j] = Llegeix58bits(arr, ref posScan);
          sb.Append("\tCs: ");
          sb.Append(Cs[j]);
          sb.Append("\tTd: ");
          sb.Append(Td[j]);
          sb.Append("\tTa: ");
          sb.Append(Ta[j]);
          sb.Append("\tSs: ");
          sb.Append(Ss[j]);
          sb.Append("\tSe: ");
          sb.Append(Se[j]);
          sb.Append("\tAh: ");
          sb.Append(Ah[j]);
          sb.Append("\tAl: ");
          sb.Append(Al[j]);
        }
      }
      sb.Append("\n");
      return sb.ToString();  
    }
  }
}
