namespace Galvelor.GARRATRA.Tiff {
  using System;
  using System.Collections;
  using System.Collections.Generic;
  using System.IO;

  /// <summary>
  /// Document TIFF: la llista de pàgines que llegeix TIFFReader i escriu TIFFWriter.
  /// </summary>
  public class TIFFDocument : IEnumerable<TIFFPage> {
    private List<TIFFPage> pages = new List<TIFFPage>();

    public void AddPage(TIFFPage page) {
      pages.Add(page);
    }

    public TIFFPage GetPage(int index) {
      return pages[index];
    }

    public int PageCount { get { return pages.Count; } }

    public TIFFPage[] Pages { get { return pages.ToArray(); } }

    /// <summary>Afegeix una pàgina amb el JPEG sencer com a única tira.</summary>
    public void AddJpeg(byte[] jpeg) {
      TIFFPage page = TIFFPage.CreaTIFFPage(jpeg);
      if (page == null) throw new InvalidDataException("Les dades no són un JPEG vàlid.");
      AddPage(page);
    }

    /// <summary>
    /// Afegeix a <paramref name="jpgs"/> el JPEG de cada pàgina comprimida en JPEG; si la pàgina
    /// té diverses tires, les uneix en un sol JPEG. Retorna el nombre de pàgines: si és diferent
    /// del nombre de JPEG afegits, alguna pàgina no s'ha pogut extreure.
    /// </summary>
    public int ExtraerJpgs(List<byte[]> jpgs) {
      foreach (TIFFPage page in pages) {
        TIFFInfo.TIFFCompression c = page.PageTIFFInfo.Compression;
        if (c != TIFFInfo.TIFFCompression.JPEGTIFF_OLD && c != TIFFInfo.TIFFCompression.JPEGTIFF_JPEG) continue;
        byte[] jpeg;
        try {
          jpeg = JpegPagina(page);
        } catch (Exception) {
          jpeg = null;
        }
        if (jpeg != null && JPegParser.VerificaJpeg(jpeg)) jpgs.Add(jpeg);
      }
      return pages.Count;
    }

    private static byte[] JpegPagina(TIFFPage page) {
      TIFFTag taules = page.PageTIFFInfo.GetTag(347);
      List<byte[]> tires = new List<byte[]>();
      foreach (TIFFImage img in page) {
        byte[] tira = (byte[])img.Data.Clone();
        if (taules != null) {
          // JPEGTables: SOI, taules, EOI; van darrere del SOI de cada tira.
          byte[] t = (byte[])taules.TagData;
          byte[] amb = new byte[tira.Length + t.Length - 4];
          Array.Copy(tira, 0, amb, 0, 2);
          Array.Copy(t, 2, amb, 2, t.Length - 4);
          Array.Copy(tira, 2, amb, t.Length - 2, tira.Length - 2);
          tira = amb;
        }
        tires.Add(tira);
      }
      if (tires.Count == 1) return tires[0];

      JPegParser parser = new JPegParser();
      List<Marcadors> marques = new List<Marcadors>();
      int linies = 0;
      foreach (byte[] tira in tires) {
        Marcadors m = parser.Parse(tira);
        if (m.NumLiniesSOF0() == 0) return null;
        linies += m.NumLiniesSOF0();
        marques.Add(m);
      }
      Marcadors primera = marques[0];
      MemoryStream strm = new MemoryStream();
      JPegParser.EscriuSOI(strm);
      primera.EscriuApp0(strm);
      foreach (Marcador m in primera) {
        if (m.tipus == JpegMarkers.DQT || m.tipus == JpegMarkers.DHT) m.EscriuMarcador(strm);
      }
      int mcus = McusTira(primera.Find(m => m.tipus == JpegMarkers.SOF0));
      primera.ReescriuSOF0(linies);
      primera.EscriuSOF0(strm);
      if (primera.Exists(m => m.tipus == JpegMarkers.DRI)) {
        primera.EscriuDri(strm);
      } else {
        // Sense DRI, cada tira és un interval de reinici: RSTn entre tira i tira.
        strm.Write(new byte[] { 0xff, 0xdd, 0x00, 0x04, (byte)(mcus >> 8), (byte)(mcus % 256) }, 0, 6);
      }
      primera.EscriuSos(strm);
      int inici = primera.EscriuRSTn(strm, 0, false);
      for (int i = 1; i < marques.Count; i++) {
        inici = marques[i].EscriuRSTn(strm, inici, true);
      }
      JPegParser.EscriuEOI(strm);
      return strm.ToArray();
    }

    /// <summary>Nombre de MCU d'una tira, segons el seu SOF0.</summary>
    private static int McusTira(Marcador sof) {
      int alt = sof.LlegeixEnter(5), ample = sof.LlegeixEnter(7);
      int comps = sof.bytes[sof.posicio + 9];
      int hmax = 1, vmax = 1;
      for (int i = 0; i < comps && comps > 1; i++) {
        int hv = sof.bytes[sof.posicio + 11 + 3 * i];
        hmax = Math.Max(hmax, hv >> 4);
        vmax = Math.Max(vmax, hv & 15);
      }
      return ((ample + 8 * hmax - 1) / (8 * hmax)) * ((alt + 8 * vmax - 1) / (8 * vmax));
    }

    public IEnumerator<TIFFPage> GetEnumerator() {
      return pages.GetEnumerator();
    }

    IEnumerator IEnumerable.GetEnumerator() {
      return GetEnumerator();
    }
  }
}
