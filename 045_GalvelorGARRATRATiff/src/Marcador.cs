/*
 * Describes one JPEG segment as a window into a shared byte array: posicio is where its 0xFF sits,
 * offset is the header length, and offsetTotal is the full length including scan data. The escriu
 * flag selects which segments EscriuMarcador copies; the other types are written through
 * EscriuMarcadorSempre. LlegeixEnter and EscriuEnter use big-endian 16-bit values at offsets from
 * the segment start, and EscriuEnter changes the shared array in place.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System.IO;
  public class Marcador {
    public JpegMarkers tipus;
    public int codiMarca;
    public byte[] bytes;
    public int posicio;
    public int offset;
    public int offsetTotal;
    public bool escriu;

    public Marcador(JpegMarkers t, byte[] b, int p, int o, int ot) {
      tipus = t;
      codiMarca = (byte)t;
      Init(b, p, o, ot);
    }

    public Marcador(int m, byte[] b, int p, int o, int ot) {
      tipus = JpegMarkers.UNK;
      codiMarca = m;
      Init(b, p, o, ot);
    }

    private void Init(byte[] b, int p, int o, int ot) {
      bytes = b;
      posicio = p;
      offset = o;
      offsetTotal = ot;
      escriu = true;
      if (tipus == JpegMarkers.SOI || tipus == JpegMarkers.EOI) escriu = false;
      if (tipus == JpegMarkers.SOF0) escriu = false;
      if (tipus == JpegMarkers.DRI) escriu = false;
      if (tipus == JpegMarkers.SOS) escriu = false;
      // Compares byte values, so any type whose value lies between APP0 and APP15 counts as an
      // application segment.
      if ((byte)tipus >= (byte)JpegMarkers.APP0 && (byte)tipus <= (byte)JpegMarkers.APP15) escriu = false; 
    }

    public override string ToString() {
      if (tipus == JpegMarkers.UNK) return tipus + " Marca: " + codiMarca + " Pos: " + posicio + " Offset: " + offset + " Total: " + offsetTotal;
      return tipus + " pos: " + posicio + " offset: " + offset + " Total: " + offsetTotal;
    }

    public void EscriuMarcador(Stream str) {
      if (escriu) str.Write(bytes, posicio, offsetTotal);
    }

    internal void EscriuMarcadorSempre(Stream str) {
      str.Write(bytes, posicio, offsetTotal);
    }

    internal void EscriuDadesMarcador(Stream str) {
      str.Write(bytes, posicio + offset, offsetTotal - offset);
    }

    public int LlegeixEnter(int pos) {
      // pos must leave two bytes inside offsetTotal; with offsetTotal 19 the last valid pos is 17.
      if (pos < 0 || pos + 1 >= offsetTotal) throw new System.ArgumentOutOfRangeException("pos");
      return (bytes[posicio + pos] << 8) + bytes[posicio + pos + 1]; 
    }

    public void EscriuEnter(int enter, int pos) {
      if (pos < 0 || pos + 1 >= offsetTotal) throw new System.ArgumentOutOfRangeException("pos");
      bytes[posicio + pos] = (byte)(enter >> 8);
      bytes[posicio + pos + 1] = (byte)(enter % 256);
    }
  }  
}
