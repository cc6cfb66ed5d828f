/*
 * Decodes CCITT fax bit streams into a bitmap with one bit per pixel, where each row starts on a
 * byte and a set bit means black. The three public decode methods share one flow. Inicia points
 * the bit cursor at the data and allocates a zeroed (white) bitmap. Each row is then read either
 * as 1D alternating runs (Fila1D, through Run and the code dictionaries) or as 2D changes relative
 * to the previous row (Fila2D, through Mode), and Pinta sets the black spans. A row is held as an
 * ascending list of change positions, where even entries start black and odd entries return to
 * white. The cursor fields dades, bit and totalBits are instance state reset by each call, so
 * calls on one instance must not overlap.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System.Collections.Generic;
  using System.IO;

  /// <summary>
  /// Descompressor de fax CCITT per a TIFF: Modified Huffman (compressió 2), T.4 / Group 3 (3) i
  /// T.6 / Group 4 (4). Torna un bit per píxel, files arrodonides a byte, 1 = negre.
  /// </summary>
  public class TIFF_FaxCCITDecoder {

    /// <summary>
    /// Terminating codes for white runs: Taula uses the index as the run length, so entry i encodes
    /// a run of exactly i pixels.
    /// </summary>
    private static readonly string[] BlancTerm = {
      "00110101", "000111", "0111", "1000", "1011", "1100", "1110", "1111", "10011", "10100", "00111",
      "01000", "001000", "000011", "110100", "110101", "101010", "101011", "0100111", "0001100",
      "0001000", "0010111", "0000011", "0000100", "0101000", "0101011", "0010011", "0100100",
      "0011000", "00000010", "00000011", "00011010", "00011011", "00010010", "00010011", "00010100",
      "00010101", "00010110", "00010111", "00101000", "00101001", "00101010", "00101011", "00101100",
      "00101101", "00000100", "00000101", "00001010", "00001011", "01010010", "01010011", "01010100",
      "01010101", "00100100", "00100101", "01011000", "01011001", "01011010", "01011011", "01001010",
      "01001011", "00110010", "00110011", "00110100" };
    /// <summary>
    /// White makeup codes: Taula maps entry i to 64 * (i + 1) pixels, and Run keeps reading until a
    /// terminating code follows.
    /// </summary>
    private static readonly string[] BlancMakeup = {
      "11011", "10010", "010111", "0110111", "00110110", "00110111", "01100100", "01100101",
      "01101000", "01100111", "011001100", "011001101", "011010010", "011010011", "011010100",
      "011010101", "011010110", "011010111", "011011000", "011011001", "011011010", "011011011",
      "010011000", "010011001", "010011010", "011000", "010011011" };
    /// <summary>
    /// Black terminating codes, indexed by run length like BlancTerm; each colour gets its own
    /// dictionary because one bit pattern can mean different runs per colour.
    /// </summary>
    private static readonly string[] NegreTerm = {
      "0000110111", "010", "11", "10", "011", "0011", "0010", "00011", "000101", "000100", "0000100",
      "0000101", "0000111", "00000100", "00000111", "000011000", "0000010111", "0000011000",
      "0000001000", "00001100111", "00001101000", "00001101100", "00000110111", "00000101000",
      "00000010111", "00000011000", "000011001010", "000011001011", "000011001100", "000011001101",
      "000001101000", "000001101001", "000001101010", "000001101011", "000011010010", "000011010011",
      "000011010100", "000011010101", "000011010110", "000011010111", "000001101100", "000001101101",
      "000011011010", "000011011011", "000001010100", "000001010101", "000001010110", "000001010111",
      "000001100100", "000001100101", "000001010010", "000001010011", "000000100100", "000000110111",
      "000000111000", "000000100111", "000000101000", "000001011000", "000001011001", "000000101011",
      "000000101100", "000001011010", "000001100110", "000001100111" };
    private static readonly string[] NegreMakeup = {
      "0000001111", "000011001000", "000011001001", "000001011011", "000000110011", "000000110100",
      "000000110101", "0000001101100", "0000001101101", "0000001001010", "0000001001011",
      "0000001001100", "0000001001101", "0000001110010", "0000001110011", "0000001110100",
      "0000001110101", "0000001110110", "0000001110111", "0000001010010", "0000001010011",
      "0000001010100", "0000001010101", "0000001011010", "0000001011011", "0000001100100",
      "0000001100101" };
    /// <summary>
    /// Makeup codes shared by both colours, entry i meaning 1792 + 64 * i pixels. They must stay
    /// declared above codisBlanc and codisNegre, because static initializers run in text order and
    /// Taula reads this array.
    /// </summary>
    private static readonly string[] MakeupComu = {
      "00000001000", "00000001100", "00000001101", "000000010010", "000000010011", "000000010100",
      "000000010101", "000000010110", "000000010111", "000000011100", "000000011101", "000000011110",
      "000000011111" };

    private static readonly Dictionary<int, int> codisBlanc = Taula(BlancTerm, BlancMakeup);
    private static readonly Dictionary<int, int> codisNegre = Taula(NegreTerm, NegreMakeup);

    /// <summary>
    /// Mode returns these for pass and horizontal; they lie outside the vertical offsets -3..3, so
    /// the three kinds of result never collide.
    /// </summary>
    private const int Pas = 10;
    private const int Horitzontal = 11;

    private int fillOrder;
    private int width;
    private int bytesFila;
    private byte[] dades;
    /// <summary>
    /// Absolute bit cursor into dades, advanced by Bit() and carried from row to row; totalBits
    /// marks the end of the data.
    /// </summary>
    private long bit;
    private long totalBits;

    public TIFF_FaxCCITDecoder(int fillOrder, int width, int height) {
      this.fillOrder = fillOrder;
      this.width = width;
      // Bytes per output row, rounded up: width 10 gives 2.
      bytesFila = (width + 7) / 8;
    }

    /// <summary>Modified Huffman: files 1D sense EOL, cadascuna començant en un byte nou.</summary>
    public byte[] Decode1DData(byte[] data, int offset, int height) {
      byte[] sortida = Inicia(data, offset, height);
      for (int fila = 0; fila < height; fila++) {
        Pinta(sortida, fila, Fila1D());
        // Each Modified Huffman row starts on a byte boundary, so the cursor is rounded up to a
        // multiple of 8: bit 13 becomes 16, and bit 16 stays 16.
        bit = (bit + 7) & ~7L;
      }
      return sortida;
    }

    /// <summary>T.4: cada fila darrere d'un EOL; amb el bit 0 de t4Options, files 1D o 2D segons el bit que segueix l'EOL.</summary>
    public byte[] Decode1DData(byte[] data, int offset, int height, int t4Options) {
      byte[] sortida = Inicia(data, offset, height);
      // An empty change list stands for an all-white reference row, which is used for the first 2D
      // row.
      List<int> referencia = new List<int>();
      for (int fila = 0; fila < height; fila++) {
        SaltaEOL();
        // Without bit 0 of t4Options every row is 1D. With it, the tag bit after the EOL is read:
        // 1 selects 1D and 0 selects 2D against the previous row.
        bool fila1D = (t4Options & 1) == 0 || Bit() == 1;
        referencia = fila1D ? Fila1D() : Fila2D(referencia);
        Pinta(sortida, fila, referencia);
      }
      return sortida;
    }

    /// <summary>T.6: totes les files 2D, la primera respecte d'una fila blanca.</summary>
    public byte[] Decode2DData(byte[] data, int offset, int height, int t6Options) {
      byte[] sortida = Inicia(data, offset, height);
      List<int> referencia = new List<int>();
      for (int fila = 0; fila < height; fila++) {
        // T.6 has no EOLs; each decoded row becomes the reference for the next one.
        referencia = Fila2D(referencia);
        Pinta(sortida, fila, referencia);
      }
      return sortida;
    }

    private byte[] Inicia(byte[] data, int offset, int height) {
      dades = data;
      bit = (long)offset * 8;
      totalBits = (long)data.Length * 8;
      // The new array is all zero, which means white; Pinta only ever sets bits.
      return new byte[bytesFila * height];
    }

    private static Dictionary<int, int> Taula(string[] term, string[] makeup) {
      Dictionary<int, int> t = new Dictionary<int, int>();
      // Dictionary.Add throws on a duplicate key, so a colour's tables must not contain the same
      // code twice; the shared makeup codes are added to each colour's dictionary.
      for (int i = 0; i < term.Length; i++) t.Add(Clau(term[i]), i);
      for (int i = 0; i < makeup.Length; i++) t.Add(Clau(makeup[i]), 64 * (i + 1));
      for (int i = 0; i < MakeupComu.Length; i++) t.Add(Clau(MakeupComu[i]), 1792 + 64 * i);
      return t;
    }

    private static int Clau(string codi) {
      int valor = 0;
      foreach (char c in codi) valor = (valor << 1) | (c - '0');
      // The length goes into the upper 16 bits so codes with equal values but different leading
      // zeros stay distinct: 011 and 0011 both have value 3, but their keys are (3 << 16) | 3 and
      // (4 << 16) | 3.
      return (codi.Length << 16) | valor;
    }

    private int Bit(long posicio) {
      if (posicio >= totalBits) return 0;
      int b = dades[posicio >> 3];
      int desp = (int)(posicio & 7);
      // FillOrder 2 reads the lowest bit of each byte first, and any other value reads the highest
      // bit first. Positions past the data read as 0.
      return fillOrder == 2 ? (b >> desp) & 1 : (b >> (7 - desp)) & 1;
    }

    private int Bit() {
      return Bit(bit++);
    }

    private void SaltaEOL() {
      long p = bit;
      while (p < totalBits && Bit(p) == 0) p++;
      // An EOL is consumed only when at least 11 zero bits are followed by a 1 inside the data,
      // and the cursor then moves just past that 1. Otherwise the cursor is left alone, so rows
      // without an EOL still decode.
      if (p - bit >= 11 && p < totalBits) bit = p + 1;
    }

    private int Run(bool negre) {
      int total = 0;
      while (true) {
        int codi = 0, run;
        for (int longitud = 1; ; longitud++) {
          // Bits are read one at a time and looked up after each one; no code is longer than 13
          // bits, so reaching 14 means the stream matches no table entry.
          if (longitud > 13) throw new InvalidDataException("Codi CCITT incorrecte.");
          codi = (codi << 1) | Bit();
          if ((negre ? codisNegre : codisBlanc).TryGetValue((longitud << 16) | codi, out run)) break;
        }
        total += run;
        // Makeup values (64 or more) add up and another code follows; a terminating value below 64
        // ends the run. For example, makeup 128 followed by terminating 5 gives 133.
        if (run < 64) return total;
      }
    }

    private List<int> Fila1D() {
      List<int> canvis = new List<int>();
      int a0 = 0;
      bool negre = false;
      // Runs alternate, starting with white. With width 8, runs of 3, 2 and 3 move a0 to 3, 5 and
      // 8, giving changes [3, 5]; a change at width itself is not stored.
      while (a0 < width) {
        a0 += Run(negre);
        if (a0 < width) canvis.Add(a0);
        negre = !negre;
      }
      return canvis;
    }

    private List<int> Fila2D(List<int> referencia) {
      List<int> canvis = new List<int>();
      // a0 starts at -1, an imaginary white pixel before the row, so a change at column 0 can
      // still be coded.
      int a0 = -1;
      bool negre = false;
      while (a0 < width) {
        // b1: primer canvi de la fila de referència a la dreta d'a0 i de color contrari al d'a0.
        int i = 0;
        while (i < referencia.Count && (referencia[i] <= a0 || (i & 1) != (negre ? 1 : 0))) i++;
        // Even entries of referencia turn black and odd ones turn white, so when the current
        // colour is white the search wants an even index. For example, reference [3, 5] with a0 =
        // -1 and white gives b1 = 3 and b2 = 5; past the end of the list both fall back to width.
        int b1 = i < referencia.Count ? referencia[i] : width;
        int b2 = i + 1 < referencia.Count ? referencia[i + 1] : width;
        int mode = Mode();
        if (mode == Pas) {
          // Pass mode moves a0 under b2 without a colour change and without recording a change.
          a0 = b2;
        } else if (mode == Horitzontal) {
          // Horizontal mode reads two runs with the 1D tables: first in the current colour from a0
          // (clamped to 0 at the row start), then in the other colour. The colour is unchanged
          // afterwards because it flipped twice.
          int a1 = System.Math.Max(a0, 0) + Run(negre);
          int a2 = a1 + Run(!negre);
          if (a1 < width) canvis.Add(a1);
          if (a2 < width) canvis.Add(a2);
          a0 = a2;
        } else {
          // Vertical mode puts a1 mode pixels from b1. With reference [3, 5], a0 = -1, white and
          // mode 0, a0 becomes 3 and the colour turns black; the next b1 is then 5, and mode -1
          // gives a change at 4.
          a0 = b1 + mode;
          if (a0 < width) canvis.Add(a0);
          negre = !negre;
        }
      }
      return canvis;
    }

    /// <summary>Mode 2D: el desplaçament vertical (-3..3), Pas o Horitzontal.</summary>
    private int Mode() {
      // A prefix code read bit by bit: 1 is vertical 0; 01 plus one more bit gives +1 or -1; 001
      // is horizontal; 0001 is pass; 00001 and 000001, each plus one bit, give ±2 and ±3. Six
      // leading zeros match no mode and throw.
      if (Bit() == 1) return 0;
      if (Bit() == 1) return Bit() == 1 ? 1 : -1;
      if (Bit() == 1) return Horitzontal;
      if (Bit() == 1) return Pas;
      if (Bit() == 1) return Bit() == 1 ? 2 : -2;
      if (Bit() == 1) return Bit() == 1 ? 3 : -3;
      throw new InvalidDataException("Mode CCITT 2D no suportat.");
    }

    private void Pinta(byte[] sortida, int fila, List<int> canvis) {
      for (int i = 0; i < canvis.Count; i += 2) {
        // Changes pair up as black spans [start, end), and an odd count leaves the last span black
        // to the end of the row. Pixel x sets bit 7 - (x & 7) of byte x >> 3, so x = 9 sets mask
        // 0x40 in the row's second byte.
        int fi = i + 1 < canvis.Count ? canvis[i + 1] : width;
        for (int x = canvis[i]; x < fi; x++) {
          sortida[fila * bytesFila + (x >> 3)] |= (byte)(0x80 >> (x & 7));
        }
      }
    }
  }
}
