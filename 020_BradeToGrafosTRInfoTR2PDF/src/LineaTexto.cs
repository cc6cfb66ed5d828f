/*
 * A single text line in the document's base font at size 12 in black, whose reported height is its
 * line spacing rather than anything measured from the text.
 */
using iTextSharp.text;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class LineaTexto : Linea
    {
        public const int TAM_FUENTE_POR_DEFECTO = 12;
        public const int INTERLINEADO_POR_DEFECTO = 20;

        public Phrase Frase { get; set; }
        public float Interlineado { get; set; }

        public LineaTexto()
        {
            Font fuente = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_POR_DEFECTO, Font.NORMAL, iTextSharp.text.BaseColor.Black);
            Frase = new Phrase("", fuente);
            Interlineado = INTERLINEADO_POR_DEFECTO;
        }
       
        public LineaTexto(string texto)
        {
            Font fuente = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_POR_DEFECTO, Font.NORMAL, iTextSharp.text.BaseColor.Black);
            Frase = new Phrase(new Chunk(texto, fuente));
            Interlineado = INTERLINEADO_POR_DEFECTO;
        }

        public override float DameAltura()
        {
            // The height is just the spacing (20 by default), whatever the text length or font
            // size.
            return Interlineado;
        }
    }
}
