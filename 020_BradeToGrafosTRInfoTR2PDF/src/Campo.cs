using iTextSharp.text;
using iTextSharp.text.pdf;
using Color = iTextSharp.text.BaseColor;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class Campo
    {
        /// <summary>
        /// Indicamos la altura por defecto del titulo.
        /// </summary>
        public const int ALTURA_TITULO_POR_DEFECTO = 16;

        /// <summary>
        /// Indicamos el tamaño de la fuente del titulo por defecto.
        /// </summary>
        public const int TAM_FUENTE_TITULO_POR_DEFECTO = 12;

        /// <summary>
        /// Especifica la altura del valor asociada al titulo correspondiente por defecto.
        /// </summary>
        public const int ALTURA_VALOR_POR_DEFECTO = 20;

        /// <summary>
        /// Indica el tamaño de letra del valor asociado al titulo correspondiente por defecto
        /// </summary>
        public const int TAM_FUENTE_VALOR_POR_DEFECTO = 12;

        /// <summary>
        /// A partir de esta altura, se activará el formato de múltiples lineas en el valor.
        /// </summary>
        public const int ALTURA_ACTIVAR_MULTILINEA = 20;


        /// <summary>
        /// Se trata del identificativo del campo correspondiente.
        /// </summary>
        public string Id {get; set;}

        /// <summary>
        /// Indica el nombre del titulo del campo correspondiente.
        /// </summary>
        public Phrase Titulo {get; set;}

        /// <summary>
        /// Contiene informacion del valor del campo correspondiente.
        /// </summary>
        public string Valor {get; set;}

        /// <summary>
        /// Contiene la configuracion de la fuente del valor de campo correspondiente.
        /// </summary>
        public Font FuenteValor {get; set;}

        /// <summary>
        /// Indica si la alineacion del valor es a la izquierda, centro o derecha. 
        /// </summary>
        public int AlineacionValor {get; set;}

        /// <summary>
        /// Indica el porcentaje de ancho del titulo del campo correspondiente.
        /// </summary>
        public int PorcentajeAncho {get; set;}


        /// <summary>
        /// Indica la altura del valor que serï¿½ asignado al campo correspondiente.
        /// </summary>
        public int AlturaValor {get; set;}

        /// <summary>
        /// Indica la altura del campo del titulo correspondiente.
        /// </summary>
        public int AlturaTitulo {get; set;}

        /// <summary>
        /// Se trata de un flag que indica que el campo puede ocupar varias filas: su altura no se tiene en cuenta
        /// al calcular la altura de la linea en la que se encuentra.
        /// </summary>
        public bool RowSpan { get; set; }

        /// <summary>
        /// Se trata de un flag que especifica si el campo es de tipo firma. En caso de True se rellena un campo PdfFormField.CreateSignature.
        /// </summary>
        public bool EsFirma { get; set; }

        
        public Campo(string id, string titulo, string valor, int porcentajeAncho)
        {
            Id = id;
            Titulo = new Phrase(titulo,new Font(DocumentoPDF.BaseFont, TAM_FUENTE_TITULO_POR_DEFECTO, 0, Color.Black));
            Valor = valor;
            FuenteValor = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_VALOR_POR_DEFECTO, 0, Color.Black);
            AlineacionValor = Element.ALIGN_LEFT;
            PorcentajeAncho = porcentajeAncho;
            AlturaValor = ALTURA_VALOR_POR_DEFECTO;
            AlturaTitulo = ALTURA_TITULO_POR_DEFECTO;
            RowSpan = false;
            EsFirma = false;
        }

        public Campo(string id, string titulo, string valor, int porcentajeAncho, int alturaValor)
        {
            Id = id;
            Titulo = new Phrase(titulo,new Font(DocumentoPDF.BaseFont, TAM_FUENTE_TITULO_POR_DEFECTO, 0, Color.Black));
            Valor = valor;
            FuenteValor = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_VALOR_POR_DEFECTO, 0, Color.Black);
            AlineacionValor = Element.ALIGN_LEFT;
            PorcentajeAncho = porcentajeAncho;
            AlturaValor = alturaValor;
            AlturaTitulo = ALTURA_TITULO_POR_DEFECTO;
            RowSpan = false;
            EsFirma = false;
        }

        public Campo(string id, string titulo, string valor, int porcentajeAncho, int alturaValor, int alturaTitulo)
        {
            Id = id;
            Titulo = new Phrase(titulo, new Font(DocumentoPDF.BaseFont, TAM_FUENTE_TITULO_POR_DEFECTO, 0, Color.Black));
            Valor = valor;
            FuenteValor = new Font(DocumentoPDF.BaseFont, TAM_FUENTE_VALOR_POR_DEFECTO, 0, Color.Black);
            AlineacionValor = Element.ALIGN_LEFT;
            PorcentajeAncho = porcentajeAncho;
            AlturaValor = alturaValor;
            AlturaTitulo = alturaTitulo;
            RowSpan = false;
            EsFirma = false;
        }

        public Campo SetEsFirma(bool esFirma)
        {
            EsFirma = esFirma;
            return this;
        }

        public Campo SetRowSpan(bool rowSpan)
        {
            RowSpan = rowSpan;
            return this;
        }
    }
}
