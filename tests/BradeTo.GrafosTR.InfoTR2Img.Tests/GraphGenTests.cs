/*
 * Builds participation data for a declarant with one real owner, who holds part of it directly and
 * part through a holding company, then checks the MSAGL graph that GraphGen makes from it and the
 * two bitmaps it paints. The graph checks cover the node count, the main participated node's fill
 * colour and an edge label with the indirect percentage. The bitmap checks compare the proportions
 * of the two pictures and look for fill colours in their pixels.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using BradeTo.GrafosTR.Desposito2InfoTR;
using Xunit;

namespace BradeTo.GrafosTR.InfoTR2Img.Tests
{
    public class GraphGenTests
    {
        [Fact]
        public void DibujaElGrafoDeArribaAAbajoYDeIzquierdaADerecha()
        {
            // This sets the culture to Spanish, whose decimal separator is a comma, and the test
            // does not restore it afterwards.
            CultureInfo.CurrentCulture = new CultureInfo("es-ES");
            // Titular real con el 30% directo y el 70% de HOLDING SL, que tiene el 35% de la declarante
            var info = new InfoParticipacionesTR();
            info.LlenarInfo(new Dictionary<string, string>
            {
                ["8080829"] = "1", ["1020"] = "DECLARANTE SA", ["1010"] = "A58818501",
                ["8230001"] = "GARCIA LOPEZ, JUAN", ["8230004"] = "12345678Z", ["8230006"] = "ES", ["8230008"] = "30",
                ["8230201"] = "12345678Z", ["8230203"] = "HOLDING SL", ["8230206"] = "B12345674",
                ["8231001"] = "12345678Z", ["8231002"] = "12345678Z", ["8231003"] = "B12345674", ["8231004"] = "70",
                ["8231011"] = "12345678Z", ["8231012"] = "B12345674", ["8231013"] = "A58818501", ["8231014"] = "35",
            }, 2023);
            info.ProcesaGrafo();

            var grafo = GraphGen.GetGraph(info);
            Assert.Equal(3, grafo.Nodes.Count());
            Assert.Equal(Microsoft.Msagl.Drawing.Color.CadetBlue, grafo.FindNode(info.ParticipadaPrincipal.GetGUID()).Attr.FillColor);
            // The indirect share is 70% of a holding that owns 35%, so 0.70 × 0.35 = 24.5%,
            // accepted with either separator.
            Assert.Contains(grafo.Edges, e => e.LabelText.Contains("24.50") || e.LabelText.Contains("24,50"));

            using (Bitmap tb = GraphGen.GetBmpTB(info, 10, 300))
            using (Bitmap lr = GraphGen.GetBmpLR(info, 10, 300))
            {
                tb.Save(Path.Combine(Path.GetTempPath(), "grafoTB.png"));
                lr.Save(Path.Combine(Path.GetTempPath(), "grafoLR.png"));
                Assert.True((double)lr.Width / lr.Height > 2 * tb.Width / tb.Height);
                Assert.True(TieneColor(tb, Color.CadetBlue) && TieneColor(lr, Color.LightGray));
            }
        }

        /// <summary>
        /// Only every second pixel on each axis is checked, and the ARGB value must match exactly,
        /// so a filled area a few pixels wide is found.
        /// </summary>
        static bool TieneColor(Bitmap bmp, Color color)
        {
            for (int y = 0; y < bmp.Height; y += 2)
                for (int x = 0; x < bmp.Width; x += 2)
                    if (bmp.GetPixel(x, y).ToArgb() == color.ToArgb())
                        return true;
            return false;
        }
    }
}
