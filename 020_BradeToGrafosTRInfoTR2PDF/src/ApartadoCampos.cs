using iTextSharp.text;
using System.Collections.Generic;
using System.Linq;
using Color = iTextSharp.text.BaseColor;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class ApartadoCampos: Apartado
    {
        /// <summary>
        /// Representa el valor de interlineado por defecto. El interlineado es la distancia de un texto a otro en las 
        /// diferentes lï¿½neas.
        /// </summary>
        public const int INTERLINEADO_POR_DEFECTO = 20;

        /// <summary>   
        /// Indica el tamaño de letra por defecto
        /// </summary>
        public const int TAM_FUENTE_POR_DEFECTO = 12;

        /// <summary>
        /// Color de fondo por defecto del titulo
        /// </summary>
        public Color ColorFondoTitulo { get; set; }
        
        /// <summary>
        /// Color de fondo por defecto de los campos
        /// </summary>
        public Color ColorFondoCampos { get; set; }
        
        /// <summary>
        /// Fuente de texto por defecto del titulo
        /// </summary>
        public Font FuenteTitulo { get; set; }

        /// <summary>
        /// Titulo a mostrar en el apartado
        /// </summary>
        public string Titulo { get; set; }

        /// <summary>
        /// Listado de lineas que contienen el titulo y el valor
        /// </summary>
        public List<Linea> Lineas { get; set; }
        
        /// <summary>
        /// Altura mï¿½xima del titulo
        /// </summary>
        public float AlturaMax { get; set; }
        
        /// <summary>
        /// Interlineado por defecto de los campos
        /// </summary>
        public float Interlineado { get; set; }



        /// <summary>
        /// El constructor recibe tres parametros Titulo, AlturaMax y SaltoPagina
        /// </summary>
        public ApartadoCampos(string titulo, float alturaMax, bool saltoPagina)
            : base(saltoPagina)
        {
            ColorFondoTitulo = new Color(System.Drawing.Color.LightGray);
            ColorFondoCampos = new Color(System.Drawing.Color.White);
            FuenteTitulo = new Font(DocumentoPDF.BaseFont, 14, 0, new Color(System.Drawing.Color.Black));
            Titulo = titulo;
            Lineas = new List<Linea>();
            AlturaMax = alturaMax;
            Interlineado = INTERLINEADO_POR_DEFECTO;
            Font fuente = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_POR_DEFECTO, 0, Color.Black);
        }
        
        /// <summary>
        /// Se trata de un metodo que nos permite agregar una linea por defecto
        /// </summary>
        public LineaCampos AgregaLineaCampo()
        {
            LineaCampos nueva = new LineaCampos();
            Lineas.Add(nueva);
            return nueva;
        }

        /// <summary>
        /// Se trata de un metodo que nos permite obtener la ï¿½ltima linea de campos
        /// </summary>
        public LineaCampos UltimaLineaCampo()
        {
            return Lineas.Last() as LineaCampos;
        }
        
        /// <summary>
        /// Se trata de un metodo que nos permite agregar una linea de texto por defecto.
        /// </summary>
        public LineaTexto AgregaLineaTexto()
        {
            LineaTexto nueva = new LineaTexto();
            Lineas.Add(nueva);
            return nueva;
        }

        /// <summary>
        /// Se trata de un metodo que nos permite agregar una linea de texto, que contendra la lista de texto
        /// </summary>
        public LineaTexto AgregaLineaTexto(string texto)
        {
            LineaTexto nueva = new LineaTexto(texto);
            Lineas.Add(nueva);
            return nueva;
        }

        /// <summary>
        /// Se trata de un metodo que nos permite obtener la altura de las lï¿½neas  conteniendo campos.
        /// </summary>
        public float DameAlturaLineas()
        {
            float altura = 0;
            foreach (Linea li in Lineas)
            {
                altura += (li.DameAltura() + MARGEN_ENTRE_CAMPOS);
            }
            return altura;
        }


    }
}
