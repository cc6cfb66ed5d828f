/*
 * Tests the TIFF library by building documents from generated JPEGs, writing them with TIFFWriter
 * and reading them back with TIFFReader to check page count, size, resolution, compression and
 * strips. Output is also opened with System.Drawing's Bitmap, which reads the file independently
 * of TIFFReader. Each test instance creates its own temporary folder in the constructor and
 * deletes it in Dispose, since xUnit makes a new instance per test. The second test combines a
 * page stored as two JPEG strips with an uncompressed page through TIFFConcat, then checks that
 * ExtraerJpgs joins the strips into one JPEG and leaves out the page without JPEG data.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Galvelor.GARRATRA.Tiff;
using Xunit;

namespace Galvelor.GARRATRA.Tiff.Tests {
  public class TiffTests : IDisposable {
    /// <summary>
    /// A new Guid per instance keeps the folders of tests running at the same time apart.
    /// </summary>
    private readonly string dir = Path.Combine(Path.GetTempPath(), "tifftest_" + Guid.NewGuid().ToString("N"));

    public TiffTests() { Directory.CreateDirectory(dir); }
    public void Dispose() { Directory.Delete(dir, true); }

    // JPEG amb la densitat JFIF en punts per polzada, com el d'un escàner.
    private static byte[] Jpeg(int ample, int alt, int dpi, Color dalt, Color baix) {
      // The top rows are painted dalt and the bottom ones baix; the bottom band starts at alt / 2
      // and takes alt - alt / 2 rows, so with alt = 5 it starts at row 2 and is 3 rows high.
      using (Bitmap bmp = new Bitmap(ample, alt))
      using (MemoryStream ms = new MemoryStream()) {
        using (Graphics g = Graphics.FromImage(bmp)) {
          g.Clear(dalt);
          g.FillRectangle(new SolidBrush(baix), 0, alt / 2, ample, alt - alt / 2);
        }
        bmp.Save(ms, ImageFormat.Jpeg);
        byte[] b = ms.ToArray();
        // After saving, the units byte is set to 1 and dpi is written high byte then low byte into
        // both density fields; 200 becomes 0 and 200.
        b[13] = 1; b[14] = (byte)(dpi >> 8); b[15] = (byte)dpi; b[16] = (byte)(dpi >> 8); b[17] = (byte)dpi;
        return b;
      }
    }

    // Com frmWizardDocumento.Converti_Jpeg_A_Tif_BOE: el fitxer llegit en un buffer d'un byte més.
    private string JpegATiff(string nom, params byte[][] jpegs) {
      TIFFDocument doc = new TIFFDocument();
      foreach (byte[] j in jpegs) {
        // The copy is one byte longer than the JPEG and ends in a zero, so AddJpeg receives a
        // buffer with a trailing byte after the image.
        byte[] llegit = new byte[j.Length + 1];
        j.CopyTo(llegit, 0);
        doc.AddJpeg(llegit);
      }
      string ruta = Path.Combine(dir, nom);
      // The using closes the file, so the reader can open it afterwards.
      using (FileStream fs = new FileStream(ruta, FileMode.Create)) new TIFFWriter(doc).SalvaTIFF(fs);
      return ruta;
    }

    [Fact]
    public void JpegATiffDeDuesPaginesILaSevaInformacio() {
      string tif = JpegATiff("dues.tif", Jpeg(320, 240, 200, Color.Red, Color.Red), Jpeg(160, 96, 150, Color.Blue, Color.Blue));

      using (TIFFReader reader = new TIFFReader(tif)) {
        TIFFDocument doc = reader.Read(false);
        Assert.Equal(2, doc.PageCount);
        TIFFInfo p0 = doc.Pages[0].PageTIFFInfo, p1 = doc.Pages[1].PageTIFFInfo;
        Assert.Equal(new[] { 320, 240, 160, 96 }, new[] { p0.ImageWidth, p0.ImageLength, p1.ImageWidth, p1.ImageLength });
        // Resolutions come from the JFIF density set in Jpeg: 200 on both axes for the first page
        // and 150 for the second.
        Assert.Equal(new[] { 200d, 200d, 150d }, new[] { p0.XResolution, p0.YResolution, p1.XResolution });
        Assert.Equal(TIFFInfo.TIFFCompression.JPEGTIFF_OLD, p1.Compression);
        Assert.Equal(240, doc.Pages[0].Images[0].Height);
      }
      // GetPageSize and GetPage take a zero-based index, so 1 is the second page, 160 by 96;
      // ReadTags returns the page count.
      using (TIFFReader reader = new TIFFReader(new FileStream(tif, FileMode.Open, FileAccess.Read))) {
        Assert.Equal(2, reader.ReadTags());
        Assert.Equal(new Size(160, 96), reader.GetPageSize(1));
        Assert.Equal(1, reader.GetPage(1).PageCount);
      }
      // El framework també l'obre, amb les dues pàgines.
      using (Bitmap bmp = new Bitmap(tif)) {
        Assert.Equal(2, bmp.GetFrameCount(FrameDimension.Page));
      }
    }

    [Fact]
    public void ExtraerJpgsUneixLesTiresINoExtreuPaginesSenseJpeg() {
      // Una pàgina JPEG en dues tires (128 + 112 files), com les dels escàners.
      byte[] dalt = Jpeg(320, 128, 200, Color.Red, Color.Red), baix = Jpeg(320, 112, 200, Color.Blue, Color.Blue);
      TIFFInfo info = new TIFFInfo();
      // The tags are filled from the top strip's JPEG; ImageLength is then set to the full page
      // height 240 and RowsPerStrip to 128, so the two strips cover 128 + 112 rows.
      Assert.True(info.OmpleTagsJpeg(dalt));
      info.GetTag("ImageLength").TagData = 240;
      info.GetTag("RowsPerStrip").TagData = 128;
      TIFFPage pagina = new TIFFPage(info);
      TIFFImage t1 = new TIFFImage(320, 128), t2 = new TIFFImage(320, 112);
      t1.Add(dalt);
      t2.Add(baix);
      pagina.AddImages(new[] { t1, t2 });
      TIFFDocument doc = new TIFFDocument();
      doc.AddPage(pagina);
      string tires = Path.Combine(dir, "tires.tif");
      using (FileStream fs = new FileStream(tires, FileMode.Create)) new TIFFWriter(doc).SalvaTIFF(fs);

      // I una pàgina sense comprimir escrita pel framework, afegida amb TIFFConcat.
      string gdi = Path.Combine(dir, "gdi.tif"), tot = Path.Combine(dir, "tot.tif");
      using (Bitmap bmp = new Bitmap(40, 30)) bmp.Save(gdi, ImageFormat.Tiff);
      // Concat writes the pages of tires followed by those of gdi into tot, giving the two-strip
      // page first and the uncompressed one second.
      TIFFConcat.Concat(tires, gdi, tot);

      List<byte[]> jpgs = new List<byte[]>();
      using (TIFFReader reader = new TIFFReader(tot)) {
        TIFFDocument llegit = reader.Read(false);
        Assert.Equal(2, llegit.Pages[0].ImageCount);
        Assert.Equal(TIFFInfo.TIFFCompression.Uncompressed, llegit.Pages[1].PageTIFFInfo.Compression);
        // The return value is 2 while the list receives a single JPEG, built from the two strips
        // of the first page.
        Assert.Equal(2, llegit.ExtraerJpgs(jpgs));
      }
      Assert.Single(jpgs);
      using (Bitmap bmp = new Bitmap(new MemoryStream(jpgs[0]))) {
        Assert.Equal(new Size(320, 240), bmp.Size);
        // JPEG is lossy, so thresholds replace exact colours: row 10 lies in the red top strip and
        // row 200 in the blue bottom one.
        Assert.True(bmp.GetPixel(10, 10).R > 200 && bmp.GetPixel(10, 200).B > 200);
      }
    }
  }
}
