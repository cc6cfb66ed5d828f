using iTextSharp.text;
using System;
using Color = iTextSharp.text.BaseColor;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class ApartadoParrafo: Apartado
    {
        /// <summary>
        /// Valor por defecto del tamaño de letra que utilizamos en la escritura del texto
        /// </summary>
        public const int TAM_FUENTE_POR_DEFECTO = 12;

        /// <summary>
        /// Interlineado por defecto: distancia que existird entre las lineas de texto
        /// </summary>
        public const int INTERLINEADO_POR_DEFECTO = 20;

        /// <summary>
        /// Color del fondo del apartado correspondiente
        /// </summary>
        public iTextSharp.text.BaseColor ColorFondoTitulo { get; set; }

        /// <summary>
        /// Color del fondo de los campos correspondientes al apartado correspondiente
        /// </summary>
        public iTextSharp.text.BaseColor ColorFondoCampos { get; set; }
        
        /// <summary>
        /// Tamaño de letra por defecto del texto insertado en el apartado.
        /// </summary>
        public iTextSharp.text.Font FuenteTitulo { get; set; }
        
        /// <summary>
        /// Título a mostrar en el apartado.
        /// </summary>
        public string Titulo { get; set; }
        
        /// <summary>
        /// Texto a mostrar en el apartado.
        /// </summary>
        public iTextSharp.text.Phrase Frase { get; set; }
        
        /// <summary>
        /// Altura máxima del campo.
        /// </summary>
        public float AlturaMax { get; set; }

        /// <summary>
        /// La altura de separación entre las líneas segun sea establecida desde el exterior.
        /// </summary>
        public float Interlineado { get; set; }


        public ApartadoParrafo(Phrase texto, float alturaMax, bool saltoPagina) 
            :base (saltoPagina)
        {
            Frase = texto;
            Interlineado = INTERLINEADO_POR_DEFECTO;
            AlturaMax=alturaMax;
        }

        public ApartadoParrafo(string texto, float alturaMax, bool saltoPagina)
            : base(saltoPagina)
        {
            
            Font fuente = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_POR_DEFECTO, 0, Color.Black);
            Frase = new Phrase(texto,fuente);
            Interlineado = INTERLINEADO_POR_DEFECTO;
            AlturaMax = alturaMax;
        }

        public ApartadoParrafo(string texto,Font fuente, float alturaMax, bool saltoPagina)
            : base(saltoPagina)
        {
            Frase = new Phrase(texto, fuente);
            Interlineado = INTERLINEADO_POR_DEFECTO;
            AlturaMax = alturaMax;
        }

        public ApartadoParrafo(string texto, Font fuente, float interlineado, float alturaMax, bool saltoPagina)
            : base(saltoPagina)
        {
            Frase = new Phrase(texto, fuente);
            Interlineado = interlineado;
            AlturaMax = alturaMax;
        }

        public void AddTexto(string texto)
        {
            Frase.Add(new Chunk(texto));
        }

        public void AddTexto(string texto, Font fuente)
        {
            Frase.Add(new Chunk(texto,fuente));
        }
        public void AddHyperlink(string txt, string url)
        {
            Font fuente = new Font(Frase.Font.BaseFont, Frase.Font.Size, Font.UNDERLINE, iTextSharp.text.BaseColor.Blue);
            Chunk link = new Chunk(txt,fuente);
            link.SetAnchor(new Uri(url));
            Frase.Add(link);        
        }


        public void AddHyperlink(string txt, string url, Font fuente)
        {
            Font fuente_h = new Font(fuente.BaseFont, fuente.Size, Font.UNDERLINE, new Color(0,0,255));
            Chunk link = new Chunk(txt, fuente_h);
            link.SetAnchor(url);
            Frase.Add(link);
        }
    }
}
