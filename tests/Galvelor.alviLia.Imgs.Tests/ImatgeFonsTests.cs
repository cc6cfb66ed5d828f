/*
 * Tests painting a sheet's background and the form's watermark from SVG streams onto a 200 by 100
 * bitmap, checking the frame computed from the SVG and pixel colours after each paint. Svg builds
 * a 100 by 50 viewBox whose left half is a rectangle in the given colour, with width and height in
 * the given unit.
 */
using System;
using System.Drawing;
using System.IO;
using System.Text;
using Galvelor.AlviLia.MiroRen;
using Xunit;

namespace Galvelor.alviLia.Imgs.Tests
{
	public class ImatgeFonsTests
	{
		private static MemoryStream Svg(string unitat, string color)
		{
			return new MemoryStream(Encoding.UTF8.GetBytes(
				"<svg xmlns=\"http://www.w3.org/2000/svg\" width=\"100" + unitat + "\" height=\"50" + unitat + "\" viewBox=\"0 0 100 50\">" +
				"<rect x=\"0\" y=\"0\" width=\"50\" height=\"50\" fill=\"" + color + "\"/></svg>"));
		}

		[Fact]
		public void PintaElFonsIMarcaAiguaSvgDeLaPagina()
		{
			Formul formul = new Formul("PROVA");
			Full full = new Full();
			formul.AddFull(full);
			MemoryStream fons = Svg("mm", "#ff0000");
			// With 100 as the second argument, a 100 mm by 50 mm SVG gives a 200 by 100 frame.
			full.SetFons(ImatgeFons.CalcularMarc(fons, 100), fons);
			formul.MarcaAigua = Svg("mm", "#0000ff");
			Assert.Equal(new Rectangle(0, 0, 200, 100), full.GetMarc());

			using (Bitmap bmp = new Bitmap(200, 100))
			using (Graphics g = Graphics.FromImage(bmp))
			{
				g.Clear(Color.White);
				ImatgeFons img = new ImatgeFons(full, ETipusFons.Normal);
				Assert.Equal(EFormatFons.Svg, img.Format);
				img.Pinta(g);
				// The red rectangle covers the left half of the viewBox, so x = 50 is red and x =
				// 150 stays white.
				Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), bmp.GetPixel(50, 50).ToArgb());
				Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(150, 50).ToArgb());

				// The watermark is drawn into the 100 by 50 top-left region: its blue half covers
				// x 0 to 50, and the red background still shows at x = 75.
				new ImatgeFons(full, ETipusFons.MarcaAigua).Pinta(g, 0, 0, 100, 50);
				Assert.Equal(Color.FromArgb(0, 0, 255).ToArgb(), bmp.GetPixel(25, 25).ToArgb());
				Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), bmp.GetPixel(75, 25).ToArgb());
			}

			// An SVG sized in px makes CalcularMarc throw, and three arbitrary bytes are not
			// recognised as SVG.
			Assert.Throws<Exception>(() => ImatgeFons.CalcularMarc(Svg("px", "#ff0000"), 100));
			Assert.False(ImatgeFons.EsFormatSvg(new MemoryStream(new byte[] { 1, 2, 3 })));
		}
	}
}
