namespace Galvelor.GARRATRA.Tiff {
  using System;
  using System.IO;

  /// <summary>
  /// Una entrada del directori (IFD) d'una pàgina TIFF: codi, tipus, nombre de valors i dades.
  /// Les dades es guarden com a int (un valor Short/Long), int[] (diversos), double / double[]
  /// (Rational), string (ASCII) o byte[] (Byte/Undefined).
  /// </summary>
  public class TIFFTag {

    public enum CodeValue {
      StripOffsets = 273,
      StripByteCounts = 279,
      JPEGIFOffset = 513,
      JPEGIFByteCount = 514
    }

    public enum DataType {
      Byte = 1, ASCII = 2, Short = 3, Long = 4, Rational = 5,
      Undefined = 7, SRational = 10, Double = 12
    }

    private int tagNumber;
    private object tagData;
    private DataType tagDataType;
    private int tagDataCount;
    private string tagName;
    private int tagOffset;
    private bool writeTag = true;
    private long posicioEntrada = -1;

    public TIFFTag(int code, object data, DataType type, int count, string name, string description) {
      tagNumber = code;
      tagData = data;
      tagDataType = type;
      tagDataCount = count;
      tagName = name;
    }

    public TIFFTag(CodeValue code, object data, DataType type, int count, string name, string description)
      : this((int)code, data, type, count, name, description) {
    }

    public int TagNumber { get { return tagNumber; } }
    public object TagData { get { return tagData; } set { tagData = value; } }
    public DataType TagDataType { get { return tagDataType; } }
    public int TagDataCount { get { return tagDataCount; } }
    public string TagName { get { return tagName; } }

    /// <summary>Posició de les dades quan no caben dins l'entrada (més de 4 bytes).</summary>
    public int TagOffset { get { return tagOffset; } set { tagOffset = value; } }

    /// <summary>Indica si les dades de fora de l'entrada s'han d'escriure.</summary>
    public bool WriteTag { get { return writeTag; } set { writeTag = value; } }

    internal TIFFTag Copia() {
      TIFFTag t = (TIFFTag)MemberwiseClone();
      t.posicioEntrada = -1;
      return t;
    }

    internal static int MidaTipus(DataType t) {
      switch (t) {
        case DataType.Short: return 2;
        case DataType.Long: return 4;
        case DataType.Rational:
        case DataType.SRational:
        case DataType.Double: return 8;
        default: return 1;
      }
    }

    /// <summary>
    /// Escriu l'entrada de 12 bytes (little-endian): codi, tipus, nombre i valor o posició.
    /// </summary>
    public void EscriuTag(Stream strm) {
      posicioEntrada = strm.Position;
      byte[] entrada = new byte[12];
      BitConverter.GetBytes((ushort)tagNumber).CopyTo(entrada, 0);
      BitConverter.GetBytes((ushort)tagDataType).CopyTo(entrada, 2);
      BitConverter.GetBytes(tagDataCount).CopyTo(entrada, 4);
      if (tagDataCount * MidaTipus(tagDataType) > 4) {
        BitConverter.GetBytes(tagOffset).CopyTo(entrada, 8);
      } else {
        ValorDins(entrada);
      }
      strm.Write(entrada, 0, entrada.Length);
    }

    /// <summary>
    /// Torna a escriure l'entrada al lloc on es va escriure (per quan la posició de les dades ha canviat).
    /// </summary>
    public void ReEscriuTag(Stream strm) {
      if (posicioEntrada < 0) return;
      long pos = strm.Position;
      strm.Seek(posicioEntrada, SeekOrigin.Begin);
      EscriuTag(strm);
      strm.Seek(pos, SeekOrigin.Begin);
    }

    private void ValorDins(byte[] entrada) {
      switch (tagDataType) {
        case DataType.ASCII: {
            string s = Convert.ToString(tagData);
            for (int i = 0; i < s.Length && i < 4; i++) entrada[8 + i] = (byte)s[i];
          }
          break;
        case DataType.Byte:
        case DataType.Undefined: {
            Array a = tagData as Array;
            for (int i = 0; i < tagDataCount; i++) entrada[8 + i] = Convert.ToByte(a != null ? a.GetValue(i) : tagData);
          }
          break;
        case DataType.Short: {
            Array a = tagData as Array;
            for (int i = 0; i < tagDataCount; i++)
              BitConverter.GetBytes((ushort)Convert.ToInt32(a != null ? a.GetValue(i) : tagData)).CopyTo(entrada, 8 + 2 * i);
          }
          break;
        case DataType.Long: {
            Array a = tagData as Array;
            BitConverter.GetBytes(Convert.ToInt32(a != null ? a.GetValue(0) : tagData)).CopyTo(entrada, 8);
          }
          break;
      }
    }
  }
}
