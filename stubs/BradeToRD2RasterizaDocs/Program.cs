// Stand-in for BradeTo.RD2.RasterizaDocs.exe, the outside rasterizer that the RD2 processing agents (032, 043)
// start beside their assembly. It takes one argument "zip|aprobacion|destino|ppp|subtipo|huella|dithering|ocrColor|
// enMemoria|pdfESEF", writes every page of the documents attached to the deposit ZIP (TIFF, JPEG, PNG, BMP, GIF and
// PDF, rendered with PDFium; every entry but deposito.* and the IURE formulario.*) as <DOCUMENTO><página de 4
// cifras>.tif in the destination folder, each tagged with the resolution it was drawn at (PDF pages at the given
// one, images at their own), and answers on standard output "1|huella|color|error|error…". It reads no fingerprint
// from the documents (the huella field stays empty), applies no dithering and checks nothing against the approval
// folder; with ocrColor it reports the colour of the first page (1 black and white, 2 colour, 3 grey), otherwise 0.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Docnet.Core;
using Docnet.Core.Models;
using Galvelor.GARRATRA.Tiff;
using Galvelor.GARRATRA.Zip;

namespace BradeTo.RD2.RasterizaDocs
{
    public static class Program
    {
        static readonly string[] Imagenes = { ".TIF", ".TIFF", ".JPG", ".JPEG", ".PNG", ".BMP", ".GIF" };

        public static int Main(string[] args)
        {
            try
            {
                string[] p = string.Join(" ", args).Split('|');
                string destino = p[2];
                int ppp = int.Parse(p[3]);
                bool ocrColor = bool.Parse(p[7]);
                Directory.CreateDirectory(destino);

                var documentos = new List<KeyValuePair<string, byte[]>>();
                using (var zip = File.OpenRead(p[0]))
                    foreach (var entrada in MemoryZip.DesComprime(zip))
                        if (!entrada.Key.StartsWith("deposito.", StringComparison.OrdinalIgnoreCase) &&
                            !entrada.Key.StartsWith("formulario.", StringComparison.OrdinalIgnoreCase))
                            documentos.Add(entrada);
                if (p.Length > 9 && p[9] != "")
                    documentos.Add(new KeyValuePair<string, byte[]>(Path.GetFileName(p[9]), File.ReadAllBytes(p[9])));

                var errores = new List<string>();
                int color = 0;
                foreach (var doc in documentos)
                {
                    List<Bitmap> paginas;
                    string ext = Path.GetExtension(doc.Key).ToUpperInvariant();
                    if (ext == ".PDF") paginas = PaginasPdf(doc.Value, ppp);
                    else if (Imagenes.Contains(ext)) paginas = PaginasImagen(doc.Value, ppp);
                    else { errores.Add("Documento " + doc.Key + " con formato no rasterizable"); continue; }
                    if (paginas.Count == 0) errores.Add("Documento " + doc.Key + " sin páginas");
                    string nombre = Path.GetFileNameWithoutExtension(doc.Key).ToUpperInvariant();
                    for (int i = 0; i < paginas.Count; i++)
                    {
                        if (ocrColor && color == 0) color = Color(paginas[i]);
                        GuardarTiff(paginas[i], Path.Combine(destino, nombre + (i + 1).ToString().PadLeft(4, '0') + ".tif"));
                        paginas[i].Dispose();
                    }
                }
                Console.WriteLine("1||" + color + string.Concat(errores.Select(e => "|" + e)));
                return 0;
            }
            catch (Exception ex)
            {
                Console.WriteLine("ERROR en RasterizaDocs: " + ex.Message);
                return 1;
            }
        }

        // libgdiplus writes no resolution into a TIFF: each page gets the one it was drawn at.
        static void GuardarTiff(Bitmap pagina, string fichero)
        {
            var ms = new MemoryStream();
            pagina.Save(ms, ImageFormat.Tiff);
            ms.Position = 0;
            TIFFDocument tiff = new TIFFReader(ms).Read(false);
            foreach (TIFFPage pag in tiff)
            {
                foreach (int codigo in new[] { 282, 283, 296 }) pag.PageTIFFInfo.RemoveTag(codigo);
                pag.PageTIFFInfo.AddTag(new TIFFTag(282, (double)pagina.HorizontalResolution, TIFFTag.DataType.Rational, 1, "XResolution", "X Resolution"));
                pag.PageTIFFInfo.AddTag(new TIFFTag(283, (double)pagina.VerticalResolution, TIFFTag.DataType.Rational, 1, "YResolution", "Y Resolution"));
                pag.PageTIFFInfo.AddTag(new TIFFTag(296, 2, TIFFTag.DataType.Short, 1, "ResolutionUnit", "Resolution Unit"));
            }
            using (var f = File.Create(fichero)) new TIFFWriter(tiff).SalvaTIFF(f);
        }

        // An image keeps its pixels and its resolution; one that states none takes the given one.
        static List<Bitmap> PaginasImagen(byte[] contenido, int ppp)
        {
            var paginas = new List<Bitmap>();
            using (var img = Image.FromStream(new MemoryStream(contenido)))
            {
                int n = img.GetFrameCount(FrameDimension.Page);
                for (int i = 0; i < n; i++)
                {
                    img.SelectActiveFrame(FrameDimension.Page, i);
                    var pagina = new Bitmap(img);
                    if (img.HorizontalResolution > 0) pagina.SetResolution(img.HorizontalResolution, img.VerticalResolution);
                    else pagina.SetResolution(ppp, ppp);
                    paginas.Add(pagina);
                }
            }
            return paginas;
        }

        static List<Bitmap> PaginasPdf(byte[] contenido, int ppp)
        {
            var paginas = new List<Bitmap>();
            using (var lector = DocLib.Instance.GetDocReader(contenido, new PageDimensions(ppp / 72.0)))
                for (int i = 0; i < lector.GetPageCount(); i++)
                    using (var pagina = lector.GetPageReader(i))
                    {
                        int ancho = pagina.GetPageWidth(), alto = pagina.GetPageHeight();
                        byte[] bgra = pagina.GetImage();
                        // PDFium leaves unpainted areas transparent: they become white paper.
                        for (int j = 0; j < bgra.Length; j += 4)
                        {
                            int a = bgra[j + 3];
                            for (int c = 0; c < 3; c++) bgra[j + c] = (byte)(bgra[j + c] * a / 255 + 255 - a);
                            bgra[j + 3] = 255;
                        }
                        var bmp = new Bitmap(ancho, alto, PixelFormat.Format32bppArgb);
                        var datos = bmp.LockBits(new Rectangle(0, 0, ancho, alto), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
                        for (int y = 0; y < alto; y++)
                            System.Runtime.InteropServices.Marshal.Copy(bgra, y * ancho * 4, datos.Scan0 + y * datos.Stride, ancho * 4);
                        bmp.UnlockBits(datos);
                        bmp.SetResolution(ppp, ppp);
                        paginas.Add(bmp);
                    }
            return paginas;
        }

        static int Color(Bitmap bmp)
        {
            bool gris = false;
            for (int y = 0; y < bmp.Height; y += 4)
                for (int x = 0; x < bmp.Width; x += 4)
                {
                    var c = bmp.GetPixel(x, y);
                    if (c.R != c.G || c.G != c.B) return 2;
                    if (c.R > 32 && c.R < 224) gris = true;
                }
            return gris ? 3 : 1;
        }
    }
}
