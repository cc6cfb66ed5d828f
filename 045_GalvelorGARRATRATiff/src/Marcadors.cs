/*
 * Holds parsed JPEG segments in file order and writes them back selectively to assemble a new
 * stream. EscriuMarcadors copies only flagged segments. The EscriuApp0, EscriuSOF0, EscriuDri and
 * EscriuSos methods write the first segment of their type regardless of the flag, so the caller
 * decides header order. EscriuRSTn emits scan data with renumbered restart markers, and
 * NumLiniesSOF0 and ReescriuSOF0 read and patch the SOF0 line count.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System.Collections.Generic;
  using System.IO;
  using System.Text;

  public class Marcadors : List<Marcador> {
    public override string ToString() {
      StringBuilder s = new StringBuilder(2048);
      foreach (Marcador m in this) {
        s.Append(m.ToString());
        s.Append("\n");
      }
      return s.ToString();
    }

    public void EscriuMarcadors(Stream strm) {
      foreach (Marcador m in this) m.EscriuMarcador(strm);
    }

    public void EscriuApp0(Stream strm) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.APP0) {
          m.EscriuMarcadorSempre(strm);
          return;
        }
      }
    }

    public int NumLiniesSOF0() {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOF0) {
          // Offset 5 from the FF byte is the number-of-lines field (FF, C0, two length bytes,
          // precision, then lines); returns 0 if there is no SOF0.
          return m.LlegeixEnter(5);
        }
      }
      return 0;
    }

    public string LlegeixSOF0() {
      string txt = string.Empty;
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOF0) {
          txt += JPegParser.LlegeixSOF(m.bytes, m.posicio);
        }
      }
      return txt;
    }

    public string LlegeixSOS() {
      string txt = string.Empty;
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOS) {
          txt += JPegParser.LlegeixSOS(m.bytes, m.posicio);
        }
      }
      return txt;
    }

    public void ReescriuSOF0(int enter) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOF0) {
          m.EscriuEnter(enter, 5);
        }
      }
    }

    public void EscriuSOF0(Stream strm) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOF0) {
          m.EscriuMarcadorSempre(strm);
          return;
        }
      }
    }

    public void EscriuDri(Stream strm) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.DRI) {
          m.EscriuMarcadorSempre(strm);
          return;
        }
      }
    }

    public void EscriuSos(Stream strm) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOS) {
          m.EscriuMarcadorSempre(strm);
          return;
        }
      }
    }

    /// <summary>
    /// Writes each scan block behind a fresh restart marker numbered from inici modulo 8 and
    /// returns the next number, so consecutive calls continue the sequence. With inici 6 and
    /// incloentSos true, one SOS and two RST segments get FF D6, FF D7, FF D0, and the call returns
    /// 1.
    /// </summary>
    public int EscriuRSTn(Stream strm, int inici, bool incloentSos) {
      foreach (Marcador m in this) {
        if (m.tipus == JpegMarkers.SOS && incloentSos) {
          strm.WriteByte(0xff);
          strm.WriteByte((byte)(0xd0 + inici));
          inici = (inici + 1) % 8;
          m.EscriuDadesMarcador(strm);
        }
        if (m.tipus >= JpegMarkers.RST0 && m.tipus <= JpegMarkers.RST7) {
          strm.WriteByte(0xff);
          strm.WriteByte((byte)(0xd0 + inici));
          inici = (inici + 1) % 8;
          m.EscriuDadesMarcador(strm);
        }
      }
      return inici;
    }

    /// <summary>
    /// Writes a DNL segment: FF DC, length 4, then the line count big-endian.
    /// </summary>
    public void EscriuDNL(int numlins, Stream strm) {
      strm.WriteByte(0xff);
      strm.WriteByte(0xdc);
      strm.WriteByte(0x00);
      strm.WriteByte(0x04);
      strm.WriteByte((byte)(numlins >> 8));
      strm.WriteByte((byte)(numlins % 256));
    }
  }
}
