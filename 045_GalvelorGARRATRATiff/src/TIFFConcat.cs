/*
 * Merges the pages of several TIFF files into one output by reading each with TIFFReader,
 * appending its pages to the first document, and saving that document with TIFFWriter.
 */
namespace Galvelor.GARRATRA.Tiff {
  using System.IO;
  using System.Collections.Generic;

  public class TIFFConcat  {
    public static void Concat(string fit1, string fit2, string fitDesti) {
      FileStream fs = new FileStream(fit1, FileMode.Open, FileAccess.Read);
      TIFFReader rd = new TIFFReader(fs);
      TIFFDocument td1 = rd.Read(false);
      rd.Close();
      fs.Close();
      fs = new FileStream(fit2, FileMode.Open, FileAccess.Read);
      TIFFReader rd2 = new TIFFReader(fs);
      TIFFDocument td2 = rd2.Read(false);
      rd2.Close();
      fs.Close();
      foreach (TIFFPage p in td2) {
        td1.AddPage(p);
      }
      fs = new FileStream(fitDesti, FileMode.Create, FileAccess.Write);
      TIFFWriter tw = new TIFFWriter(td1);
      tw.SalvaTIFF(fs);
      fs.Close();
    }

    /// <summary>
    /// Paths that do not exist are skipped. The first existing file becomes the base document and
    /// later ones only add pages. If none exist, total stays 0 and no destination file is created.
    /// </summary>
    public static void Concat(ICollection<string> fitsOrig, string fitDesti) {
      TIFFDocument td = null;
      TIFFReader rd;
      int total = 0;
      foreach (string tif in fitsOrig) {
        if (File.Exists(tif)) {
          using(FileStream fs = new FileStream(tif, FileMode.Open, FileAccess.Read)) {
            using (rd = new TIFFReader(fs)) {
              if (total == 0) {
                td = rd.Read(false);
              } else {
                foreach(TIFFPage p in rd.Read(false)) {
                  td.AddPage(p);
                }
              }
            }
          }
          total++;
        }
      }
      if (total > 0) {
        using (FileStream fs = new FileStream(fitDesti, FileMode.Create, FileAccess.Write)) {
          TIFFWriter tw = new TIFFWriter(td);
          tw.SalvaTIFF(fs);
        }
      }
    }
  }
}
