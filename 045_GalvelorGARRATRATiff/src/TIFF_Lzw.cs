/*
 * Expands TIFF LZW data into raw bytes and then undoes horizontal differencing. Decode reads codes
 * most significant bit first, grows a string table from slot 258, and writes each decoded string
 * to a MemoryStream; Afegeix builds each new table string by copying one string and appending a
 * byte. The width, predictor and samples given to the constructor are used only in the predictor
 * pass, after all codes are read.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System.IO;

  /// <summary>
  /// Descompressor LZW de TIFF (codis de 9 a 12 bits, primer el bit alt, canvi d'amplada anticipat),
  /// amb el predictor horitzontal (2) per a mostres de 8 bits.
  /// </summary>
  public class TIFF_Lzw {
    private const int Neteja = 256;
    private const int FiInformacio = 257;
    private int width;
    private int predictor;
    private int samples;

    public TIFF_Lzw(int width, int predictor, int samples) {
      this.width = width;
      this.predictor = predictor;
      this.samples = samples;
    }

    public byte[] Decode(byte[] data, int height) {
      MemoryStream sortida = new MemoryStream();
      byte[][] taula = new byte[4096][];
      // Codes 0-255 are literal bytes and 256 and 257 are control codes, so new entries start at
      // 258 with 9-bit codes.
      int seguent = 258, amplada = 9;
      byte[] anterior = null;
      long bit = 0, total = (long)data.Length * 8;
      // Decoding stops at code 257, or when fewer bits remain than the current code width.
      while (bit + amplada <= total) {
        int codi = 0;
        for (int i = 0; i < amplada; i++, bit++) {
          codi = (codi << 1) | ((data[bit >> 3] >> (7 - (int)(bit & 7))) & 1);
        }
        if (codi == FiInformacio) break;
        if (codi == Neteja) {
          seguent = 258;
          amplada = 9;
          // After a clear there is no previous string, so the next code adds no table entry.
          anterior = null;
          continue;
        }
        byte[] entrada;
        if (codi < 256) {
          entrada = new byte[] { (byte)codi };
        } else if (codi < seguent && taula[codi] != null) {
          entrada = taula[codi];
        } else if (anterior != null && codi == seguent) {
          entrada = Afegeix(anterior, anterior[0]);
        } else {
          throw new InvalidDataException("Codi LZW incorrecte.");
        }
        sortida.Write(entrada, 0, entrada.Length);
        if (anterior != null && seguent < 4096) taula[seguent++] = Afegeix(anterior, entrada[0]);
        anterior = entrada;
        // Early change: the width grows one code before the table fills. At 9 bits it becomes 10
        // once seguent reaches 511; it stops at 12, and the table stops growing at 4096.
        if (seguent + 1 >= (1 << amplada) && amplada < 12) amplada++;
      }
      byte[] dades = sortida.ToArray();
      int bytesFila = width * samples;
      if (predictor == 2 && bytesFila > 0) {
        for (int fila = 0; fila < height && (fila + 1) * bytesFila <= dades.Length; fila++) {
          // Each byte after the row's first pixel adds the byte samples positions earlier; with 3
          // samples, byte 3 adds byte 0. Only complete rows are processed.
          for (int i = fila * bytesFila + samples; i < (fila + 1) * bytesFila; i++) {
            dades[i] = (byte)(dades[i] + dades[i - samples]);
          }
        }
      }
      return dades;
    }

    private static byte[] Afegeix(byte[] cadena, byte b) {
      byte[] nova = new byte[cadena.Length + 1];
      cadena.CopyTo(nova, 0);
      nova[cadena.Length] = b;
      return nova;
    }
  }
}
