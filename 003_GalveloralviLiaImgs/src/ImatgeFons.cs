/*
 * Loads a background or watermark image from a stream and paints it onto a Graphics, treating the
 * stream as SVG when its root element is svg and as an EMF metafile otherwise. Construction
 * resolves the stream and size, and ActualizaImatgeFons records the detected format and keeps
 * either a parsed SvgDocument or a Metafile, whichever Pinta later draws. The static helpers use
 * the same detection to compute a frame for a given vertical pixel height or to render a Bitmap.
 * Each reader rewinds the stream to position 0, because detection leaves it partly consumed.
 */
using System;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using Svg;
using System.Xml;
using Galvelor.AlviLia.MiroRen;

#region Control de canvis

//2024.09.18.Inici.Gestió d'imatges de fons en una mateixa classe (ImatgeFons) i suport per imatges de marques d'aigua en mostra local
//******************************************************************************************************************************************

#endregion

namespace Galvelor.alviLia.Imgs
{
    public enum EFormatFons
    {
        Emf,
        Svg
    }

    public enum ETipusFons
    {
        Normal,
        MarcaAigua
    }

    public class ImatgeFons
    {
        /// <summary>
        /// Selects which of m_metafile or m_svg Pinta draws; it defaults to Emf until a stream is
        /// loaded.
        /// </summary>
        private EFormatFons m_format;
        private Size m_tamany;
        private Metafile m_metafile;
        private SvgDocument m_svg;        
        public EFormatFons Format { get { return m_format; } }
        public Size Tamany { get { return m_tamany; } }

        /// <summary>
        /// Every other constructor chains here first, and any exception raised inside the block is
        /// swallowed by the empty catch.
        /// </summary>
        public ImatgeFons()
        {
            try
            {
                System.Buffers.OperationStatus oStat = System.Buffers.OperationStatus.Done;
                oStat.GetType();

                Memory<byte> mem = new Memory<byte>();
                int len = mem.Length;

                bool isHardwareAccelerated = System.Numerics.Vector.IsHardwareAccelerated;

                int i = 1;
                System.Runtime.CompilerServices.Unsafe.AreSame(ref i, ref i);

                ExCSS.Angle angle = new ExCSS.Angle();
                angle.ToTurns();

                System.Runtime.CompilerServices.Unsafe.NullRef<int>();
            }
            catch { }
        }

        public ImatgeFons(Full full, ETipusFons tipus) : this()
        {
            // With a null Full no size or stream is set, so Pinta draws nothing.
            if (full != null)
            {
                m_tamany = full.GetMarc().Size;
                MemoryStream mStm = null;
                // The watermark stream comes from Formul, while a normal background comes from
                // GetFons; both use the frame size.
                if (tipus == ETipusFons.MarcaAigua) mStm = full.Formul.MarcaAigua;
                else mStm = full.GetFons();
                ActualizaImatgeFons(mStm, m_tamany);
            }
        }


        public ImatgeFons(Stream stm, Size imgSize) : this()
        {
            ActualizaImatgeFons(stm, imgSize);
        }

        public void Pinta(Graphics g)
        {
            switch(m_format)
            {
                case EFormatFons.Emf:
                    if(m_metafile!=null)
                        g.DrawImage(m_metafile, 0, 0, m_tamany.Width, m_tamany.Height);
                    break;
                case EFormatFons.Svg:
                    if (m_svg != null)
                        m_svg.Draw(g);
                    break;
            }
        }

        public void Pinta(Graphics g, int X, int Y, int Width, int Height)
        {
            // The requested size overwrites the stored one, so a later Pinta(g) call also uses
            // this width and height.
            m_tamany.Width = Width;
            m_tamany.Height = Height;
            switch (m_format)
            {
                case EFormatFons.Emf:
                    if (m_metafile != null)
                        g.DrawImage(m_metafile, X, Y, m_tamany.Width, m_tamany.Height);
                    break;
                case EFormatFons.Svg:
                    if (m_svg != null)                        
                    {
                        m_svg.Width = new SvgUnit(SvgUnitType.Pixel, m_tamany.Width);
                        m_svg.Height = new SvgUnit(SvgUnitType.Pixel, m_tamany.Height);
                        // SvgDocument.Draw paints from the origin, so the offset is applied as a
                        // translation and the caller's transform is restored afterwards.
                        var estat = g.Save();
                        g.TranslateTransform(X, Y);
                        m_svg.Draw(g);
                        g.Restore(estat);
                    }
                    break;
            }
        }

        public static Rectangle CalcularMarc(Stream img, int pixelsResVertical)
        {
            Rectangle marc;
            Size imgSize = new System.Drawing.Size();
            if (EsFormatSvg(img))
            {
                img.Position = 0;
                var svgDocument = SvgDocument.Open<SvgDocument>(img);
                // Only the height unit is checked; the width is assumed to use the same unit so
                // that the ratio below is meaningful.
                if (svgDocument.Height.Type != SvgUnitType.Millimeter) throw new Exception("El fichero Svg debe estar en unidades de milímetros");
                imgSize.Height = pixelsResVertical;
                // Keeps the aspect ratio: a 210 by 297 mm document at 1000 pixels gives a width of
                // 210000 / 297, truncated to 707.
                imgSize.Width = (int)((pixelsResVertical * svgDocument.Width.Value) / svgDocument.Height.Value);
                marc = new Rectangle(0, 0, imgSize.Width, imgSize.Height);
            }
            else
            {
                img.Position = 0;
                // A stream that decodes to a raster image makes this cast throw, because only
                // metafiles are accepted here.
                Metafile md = (Metafile)Image.FromStream(img);
                // Scales the metafile to the target height: a height of 2000 with 500 pixels gives
                // a scale of 4, so a width of 1400 becomes 350.
                double escala = md.Height / (double)pixelsResVertical;
                imgSize.Height = (int)(md.Height / escala);
                imgSize.Width = (int)(md.Width / escala);
                marc = new Rectangle(0, 0, imgSize.Width, imgSize.Height);
            }
            return marc;
        }

        public static bool EsFormatSvg(Stream stm)
        {
            try
            {
                stm.Position = 0;
                // DTDs are parsed, but the null resolver prevents any external entity or DTD from
                // being fetched.
                var xmlDocSettings = new XmlReaderSettings {DtdProcessing = DtdProcessing.Parse, XmlResolver = null};
                using (XmlReader reader = XmlReader.Create(stm, xmlDocSettings))
                {
                    // MoveToContent skips the declaration, comments and whitespace. Binary EMF
                    // data fails to parse and reaches the catch, which returns false.
                    return (reader.MoveToContent() == XmlNodeType.Element) && ("svg".Equals(reader.Name, StringComparison.OrdinalIgnoreCase));
                }
            }
            catch
            {
                return false;
            }
        }

        public static Bitmap ObtenirBitmap(Stream stm, Size tamany)
        {
            Bitmap img;
            if (EsFormatSvg(stm))
            {
                stm.Position = 0;
                var svgDocument = SvgDocument.Open<SvgDocument>(stm);
                svgDocument.Width = new SvgUnit(SvgUnitType.Pixel, tamany.Width);
                svgDocument.Height = new SvgUnit(SvgUnitType.Pixel, tamany.Height);
                img = svgDocument.Draw();
            }
            else
            {
                stm.Position = 0;
                Metafile md = (Metafile)Image.FromStream(stm);
                if (md == null) return null;
                // The metafile is rasterised at the requested size, whatever its native size.
                img = new Bitmap(md, tamany);
            }
            return img;
        }
        private void ActualizaImatgeFons(Stream stm, Size imgSize)
        {
            if (stm != null)
            {
                // The size is stored before the format is known, so an EMF that fails to load
                // still keeps this size.
                m_tamany = imgSize;
                if (EsFormatSvg(stm))
                {
                    m_format = EFormatFons.Svg;
                    stm.Position = 0;
                    m_svg = SvgDocument.Open<SvgDocument>(stm);
                    m_svg.Width = new SvgUnit(SvgUnitType.Pixel, m_tamany.Width);
                    m_svg.Height = new SvgUnit(SvgUnitType.Pixel, m_tamany.Height);
                }
                else    // La comprovació de que sigui Emf es fa en el procés de progPult en MemoriaMap.Update però la deixem ací per controlar altres possibles errors
                {
                    m_format = EFormatFons.Emf;
                    // A load failure leaves m_metafile null, and Pinta then skips drawing without
                    // an error.
                    m_metafile = Stream2Metafile(stm);
                }
            }
        }

        private Metafile Stream2Metafile(Stream stm)
        {
            try
            {
                // Rewinds the stream before construction because format detection has already read
                // from it.
                if (stm == null) return null;
                stm.Position = 0;
                return new Metafile(stm);
            }
            catch (Exception)
            {
                return null;
            }
        }
    }
}
