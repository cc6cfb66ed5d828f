namespace Galvelor.GARRATRA.Tiff {
  using System;

  /// <summary>
  /// Una tira (strip) de dades d'imatge d'una pàgina TIFF, amb l'amplada i les files que ocupa.
  /// </summary>
  public class TIFFImage {
    private int width;
    private int height;
    private byte[] data;

    public TIFFImage(int width, int height) {
      this.width = width;
      this.height = height;
    }

    public int Width { get { return width; } }
    public int Height { get { return height; } }
    public byte[] Data { get { return data; } set { data = value; } }

    /// <summary>Afegeix dades al final de les de la tira.</summary>
    public void Add(byte[] dades) {
      if (data == null) {
        data = dades;
        return;
      }
      byte[] tot = new byte[data.Length + dades.Length];
      Buffer.BlockCopy(data, 0, tot, 0, data.Length);
      Buffer.BlockCopy(dades, 0, tot, data.Length, dades.Length);
      data = tot;
    }
  }
}
