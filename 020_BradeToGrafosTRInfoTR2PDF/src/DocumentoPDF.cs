using System;
using System.Collections.Generic;
using System.Linq;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System.IO;
using System.Reflection;
using System.Drawing;
using Color = iTextSharp.text.BaseColor;
using Image = iTextSharp.text.Image;
using Rectangle = iTextSharp.text.Rectangle;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class DocumentoPDF
    {
        
        #region CONSTANTES
        private const float MARGEN_IZQUIERDO = 20;
        private const float MARGEN_DERECHO = 20;
        private const float MARGEN_ARRIBA = 20;
        #endregion  /CONSTANTES

        #region VARIABLES
        private MemoryStream PdfMS;
        private Document DocPdf;
        private PdfContentByte DirectContent;
        private PdfWriter Wtr;

        /// <summary>
        /// Indica la posicion vertical actual donde vamos a ir escribiendo nuestro codigo
        /// </summary>
        private float PosicionY = 0;

        /// <summary>
        /// Especifica la fuente base que se va a utilizar por el documento. Es importante darse cuenta de que el documento no
        /// podrï¿½ variar o añadir nuevas fuentes para cada uno de los textos dentro del mismo elemento.
        /// </summary>
        public static BaseFont BaseFont = FontFactory.GetFont(FontFactory.HELVETICA).BaseFont;
        #endregion /VARIABLES
        #region PROPIEDADES
        /// <summary>
        /// Esta propiedad nos representa una lista de todos los apartados que compondrán finalmente el documento PDF.
        /// </summary>
        public List<Apartado> Apartados { get; set; }
        #endregion /PROPIEDADES
        #region METODOS

        public DocumentoPDF()
        {
            Apartados = new List<Apartado>();

        }


        public byte[] GeneraPDF(IPdfPageEvent pagStamper, bool entornoPruebas)
        {
            PdfMS = new MemoryStream();
            DocPdf = new Document(PageSize.A4);
            DocPdf.SetMargins(0, 0, 0, 0);
            //Datos de salida y configuracion del documento (linealizado y compresion).
            Wtr = PdfWriter.GetInstance(DocPdf, PdfMS);
            Wtr.SetPdfVersion(PdfWriter.PdfVersion14);
            Wtr.SetTagged();
            Wtr.CreateXmpMetadata();

            Wtr.PageEvent = pagStamper;

            //Abre documento
            DocPdf.Open();


            DirectContent = Wtr.DirectContent;

            PosicionY = DocPdf.PageSize.Top - MARGEN_ARRIBA;

            EscribirApartados();

            DocPdf.Close();

            // IMPORTANTE --> Ponemos marcagua para pruebas si proviene de test.
            if (entornoPruebas)
            {
                PonerMarcaAgua();
            }
            return PdfMS.ToArray();
        }
        
        /// <summary>
        /// Escribe en el documento todos los apartados en orden.
        /// </summary>
        private void EscribirApartados()
        {
            foreach (Apartado ap in Apartados)
            {
                if (ap.SaltoPagina)
                {
                    DocPdf.NewPage();
                    PosicionY = DocPdf.PageSize.Top - MARGEN_ARRIBA;
                }
                else
                {
                    //Si el apartado no es el primero y no es un salto de página añadimos la separación que exista con el apartado anterior.
                    if (ap != Apartados.First())
                    {
                        PosicionY -= ap.SeparacionSuperior;
                    }
                }
                EscribirApartado(ap);
            }
        }

        private void EscribirApartado(Apartado ap)
        {
            //Comprobamos el tipo de apartado que estamos añadiendo en el documento PDF
            //Comprobamos que el texto sea tipo parrafo o campos
            if (ap is ApartadoParrafo)
            {
                ApartadoParrafo apP = ap as ApartadoParrafo;
                float ancho = DocPdf.PageSize.Width - DocPdf.LeftMargin - DocPdf.RightMargin - MARGEN_IZQUIERDO - MARGEN_DERECHO;
                float posX = DocPdf.LeftMargin + MARGEN_IZQUIERDO;

                float posY = PosicionY - apP.AlturaMax;
                float posX2 = posX + ancho;
                float posY2 = PosicionY;

                //Rectangulo donde se escribe el texto
                Rectangle rect = new Rectangle(posX, posY, posX2, posY2);

                //Atributo frase tipo iTextSharp.text.Phrase
                float alturaFinal = AñadeTexto(apP.Frase, rect, Element.ALIGN_LEFT, apP.Interlineado);

                PosicionY = alturaFinal - Apartado.MARGEN_INTERIOR_IZQUIERDO;
                

            }
            else if (ap is ApartadoCampos)
            {
                ApartadoCampos apC = ap as ApartadoCampos;

                #region Insertamos Parrafo
                // Se trata de un campo que tendrï¿½ la posiciï¿½n anterior del titulo.
                if (!string.IsNullOrEmpty(apC.Titulo))
                {
                    float ancho = DocPdf.PageSize.Width - DocPdf.LeftMargin - DocPdf.RightMargin - MARGEN_IZQUIERDO - MARGEN_DERECHO;
                    float posX = DocPdf.LeftMargin + MARGEN_IZQUIERDO;

                    float posY = PosicionY - apC.AlturaMax;
                    float posX2 = posX + ancho;
                    float posY2 = PosicionY;

                    //Dibujamos rectangulo
                    Rectangle rect = new Rectangle(posX, posY, posX2, posY2);
                    rect.BackgroundColor = apC.ColorFondoTitulo;
                    DirectContent.Rectangle(rect);
                    DirectContent.Stroke();

                    Phrase texto = new Phrase(apC.Titulo, apC.FuenteTitulo);

                    float alturaFinal = AñadeTexto(texto, rect, Element.ALIGN_CENTER, apC.Interlineado);

                    PosicionY = alturaFinal - Apartado.MARGEN_INTERIOR_IZQUIERDO;

                }

                #endregion /Insertamos Parrafo

                #region Insertamos Lineas
                foreach (Linea li in apC.Lineas)
                {
                    EscribirLinea(li);
                }
            
                #endregion /Insertamos Lineas

            }
            else if (ap is ApartadoImagen)
            {
                ApartadoImagen apIm= ap as ApartadoImagen;
                AñadeImagen(apIm.Imagen);
            }
            else if(ap is ApartadoGrafo)
            {
                ApartadoGrafo apG = ap as ApartadoGrafo;
                float x1 = MARGEN_ARRIBA;
                float y1 = PosicionY - apG.Altura;
                float x2 = DocPdf.PageSize.Width - MARGEN_ARRIBA;
                float y2 = PosicionY;
                Rectangle rectImg = new Rectangle(x1, y1, x2, y2);
                Image image = null;
                if (apG.ImgTB.GetWidthInPoints() <= rectImg.Width && apG.ImgTB.GetHeightInPoints() <= rectImg.Height)
                {
                    var bmp = apG.ImgTB;
                    image = ImagenPng(bmp);
                    image.ScaleToFit(bmp.GetWidthInPoints(), bmp.GetHeightInPoints());
                    image.SetAbsolutePosition((rectImg.Width - bmp.GetWidthInPoints()) / 2,
                                               rectImg.Top - bmp.GetHeightInPoints());
                }
                else if (apG.ImgLR.GetWidthInPoints() <= rectImg.Width && apG.ImgLR.GetHeightInPoints() <= rectImg.Height)
                {
                    var bmp = apG.ImgLR;
                    image = ImagenPng(bmp);
                    image.ScaleToFit(bmp.GetWidthInPoints(), bmp.GetHeightInPoints());
                    image.SetAbsolutePosition((rectImg.Width - bmp.GetWidthInPoints()) / 2,
                                               rectImg.Top - bmp.GetHeightInPoints());
                }
                else
                {
                    //Nos quedamos con la imagen de mayor tamaï¿½o que quepa.
                    double maxEscala = 0.95f;
                    double ratioTB = apG.ImgTB.GetWidthInPoints() / apG.ImgTB.GetHeightInPoints();
                    double ratioLR = apG.ImgLR.GetWidthInPoints() / apG.ImgLR.GetHeightInPoints();
                    double ratioRect = rectImg.Width / rectImg.Height;
                    double differenceLR = Math.Abs(ratioRect - ratioLR) * maxEscala;
                    double differenceTB = Math.Abs(ratioRect - ratioTB) * maxEscala;
                    double differenceR = Math.Abs(1 / ratioRect - ratioLR);
                    double differenceL = Math.Abs(1 / ratioRect - ratioTB);
                    double minDiff = Math.Min(Math.Min(differenceLR, differenceTB), Math.Min(differenceR, differenceL));

                    if (differenceTB == minDiff)
                    {
                        image = ImagenPng(apG.ImgTB);

                        // PARA SIMPLIFICAR, INTENTO ESCALARLA SIN MAS
                        var scaleX = rectImg.Width / image.Width;
                        var scaleY = rectImg.Height / image.Height;
                        var scale = Math.Min(scaleX, scaleY);
                        var width = image.Width * scale;
                        var height = image.Height * scale;
                        image.ScaleAbsolute(width, height);

                        // POSICION ABSOLUTA HORIZONTAL
                        image.SetAbsolutePosition((rectImg.Width - width) / 2,
                        rectImg.Top - height);
                    }
                    else if (differenceLR == minDiff)
                    {
                        image = ImagenPng(apG.ImgLR);

                        // PARA SIMPLIFICAR, INTENTO ESCALARLA SIN MAS
                        var scaleX = rectImg.Width / image.Width;
                        var scaleY = rectImg.Height / image.Height;
                        var scale = Math.Min(scaleX, scaleY);
                        var width = image.Width * scale;
                        var height = image.Height * scale;
                        image.ScaleAbsolute(width, height);

                        // POSICION ABSOLUTA HORIZONTAL
                        image.SetAbsolutePosition((rectImg.Width - width) / 2,
                        rectImg.Top - height);
                    }
                    else if (differenceL == minDiff)
                    {
                        Bitmap imgV = apG.ImgTB;
                        imgV.RotateFlip(RotateFlipType.Rotate270FlipNone);
                        image = ImagenPng(imgV);

                        // PARA SIMPLIFICAR, INTENTO ESCALARLA SIN MAS
                        var scaleX = rectImg.Width / image.Width;
                        var scaleY = rectImg.Height / image.Height;
                        var scale = Math.Min(scaleX, scaleY);
                        var width = image.Width * scale;
                        var height = image.Height * scale;
                        image.ScaleAbsolute(width, height);

                        // POSICION ABSOLUTA HORIZONTAL
                        image.SetAbsolutePosition((rectImg.Width - width) / 2,
                        rectImg.Top - height);
                    }
                    else
                    {
                        // COMO NO CABE RESUELVO  PARA QUE QUEPA
                        //Se escala al ancho
                        Bitmap imgV = apG.ImgLR;
                        imgV.RotateFlip(RotateFlipType.Rotate270FlipNone);
                        image = ImagenPng(imgV);

                        // PARA SIMPLIFICAR, INTENTO ESCALARLA SIN MAS
                        var scaleX = rectImg.Width / image.Width;
                        var scaleY = rectImg.Height / image.Height;
                        var scale = Math.Min(scaleX, scaleY);
                        var width = image.Width * scale;
                        var height = image.Height * scale;
                        image.ScaleAbsolute(width, height);

                        // POSICION ABSOLUTA HORIZONTAL
                        image.SetAbsolutePosition((rectImg.Width - width) / 2,
                        rectImg.Top - height);
                    }
                }
                DocPdf.Add(image);
                PosicionY -= apG.Altura;

            }
        }
        
        private void EscribirLinea(Linea li)
        {
            float ancho = DocPdf.PageSize.Width - DocPdf.LeftMargin - DocPdf.RightMargin - MARGEN_IZQUIERDO - MARGEN_DERECHO;
            float posX = DocPdf.LeftMargin + MARGEN_IZQUIERDO + Apartado.MARGEN_INTERIOR_IZQUIERDO;

            float posX2 = posX + ancho;
            // En caso de que sea LineaTexto.
            if (li is LineaTexto) 
            {
                LineaTexto liT = li as LineaTexto;
                //Comprobamos si la frase tiene elementos, en caso contrario no se escribe nada.
                if (liT.Frase.Count > 0)
                {
                    float posY = PosicionY - (float)(200);
                    float posY2 = PosicionY;
                    Rectangle rect = new Rectangle(posX, posY, posX2, posY2);

                    float alturaFinal = AñadeTexto(liT.Frase, rect, Element.ALIGN_LEFT,liT.Interlineado);
                    PosicionY = alturaFinal;

                }
                else
                {
                    PosicionY -= liT.Interlineado;
                }
            }
                // En caso de que sea LineaCampos
            else if (li is LineaCampos)
            {

                LineaCampos liC = li as LineaCampos;

                //Altura de la lï¿½nea, lo que nos permitirï¿½ acumular la lï¿½nea de cada campo.
                float posYLinea = PosicionY;

                // Numero de campos
                int nCampos = liC.Campos.Count;

                // Obtenemos el ancho de los campos.
                float anchoCampos = ancho - ((nCampos - 1) * Apartado.MARGEN_ENTRE_CAMPOS);

                foreach (Campo campo in liC.Campos)
                {
                    float posYCampo = PosicionY;
                    float anchoCampo = anchoCampos * campo.PorcentajeAncho / 100;
                    Rectangle rectCampo;
                    if (campo.Titulo.Count > 0)
                    {
                        Rectangle rectTit = new Rectangle(posX, posYCampo - campo.AlturaTitulo, posX + anchoCampo, posYCampo);
                        AñadeTexto(campo.Titulo, rectTit, Element.ALIGN_LEFT, campo.AlturaTitulo - 3);
                        posYCampo -= campo.AlturaTitulo;
                    }

                    rectCampo = new Rectangle(posX, posYCampo - campo.AlturaValor, posX + anchoCampo, posYCampo);
                    if (campo.EsFirma) // Se trata de un campo de firma y por tanto debemos de insertar un PdfFormField.CreateSignature
                    {
                        PdfFormField firma = PdfFormField.CreateSignature(Wtr);
                        firma.SetWidget(rectCampo, PdfAnnotation.HighlightOutline);
                        firma.FieldName = campo.Id;
                        Wtr.AddAnnotation(firma);
                    }
                    else
                    {
                        TextField txt = new TextField(Wtr, rectCampo, campo.Id);
                        txt.Font = campo.FuenteValor.BaseFont;
                        txt.FontSize = campo.FuenteValor.Size;
                        txt.Alignment = campo.AlineacionValor;

                        txt.BorderColor = Color.Gray;
                        txt.BackgroundColor = Color.White;
                        txt.Text = campo.Valor;
                        txt.Options = TextField.READ_ONLY;

                       

                        //Si la altura del campo es mayor que la altura por defecto del valor y por consguiente 
                        //de la fuente, entonces asignamos atributo de multilinea
                        if (campo.AlturaValor > Campo.ALTURA_ACTIVAR_MULTILINEA)
                        {
                            txt.Options = txt.Options | TextField.MULTILINE;
                        }
                        Wtr.AddAnnotation(txt.GetTextField());
                    }

                    posX += anchoCampo + Apartado.MARGEN_ENTRE_CAMPOS;


                    //Si el campo no ocupa varias filas, la altura de la linea se ajusta al borde inferior
                    //del rectangulo del campo.
                    if (!campo.RowSpan) posYLinea = Math.Min(posYLinea, rectCampo.Bottom);
                }
                PosicionY = posYLinea - Apartado.MARGEN_INTERIOR_IZQUIERDO;

            }

        }

        private float AñadeTexto(Phrase frase, Rectangle rect, int justificacion, float interlineado)
        {
            ColumnText ct = new ColumnText(DirectContent);
            ct.SetSimpleColumn(frase, rect.Left, rect.Bottom, rect.Right, rect.Top, interlineado, justificacion);
            ct.Go();

            return ct.YLine;
        }
        
        private void PonerMarcaAgua()
        {

            PdfReader reader = new PdfReader(PdfMS.ToArray());
            int numeroPaginas = reader.NumberOfPages;

            PdfMS = new MemoryStream();
            PdfStamper stamper = new PdfStamper(reader, PdfMS);

            //Para cada pagina añadimos la imagen de la marca de agua bajo el contenido
            int pagCont = 0;
            Image imgMarca = Image.GetInstance(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LEI.PDFDinamico.Resources.WaterMark.PNG"));
            imgMarca.SetAbsolutePosition(25f, 25f);
            imgMarca.ScaleToFit(800, 150);
            imgMarca.Rotation = 45.0f;
            while (pagCont < numeroPaginas)
            {
                pagCont++;
                stamper.GetUnderContent(pagCont).AddImage(imgMarca);
            }
            stamper.Close();

        }
        
        private static Image ImagenPng(Bitmap bmp)
        {
            using (var ms = new MemoryStream())
            {
                bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                return Image.GetInstance(ms.ToArray());
            }
        }

        public void AñadeImagen(byte[] imagen)
        {

            //Insertamos la imagen correspondiente.
            Image img = null;
            Rectangle size = null;
            using (MemoryStream ms = new MemoryStream(imagen, 0, imagen.Length))
            {
                System.Drawing.Image imgM = System.Drawing.Image.FromStream(ms);
                img = Image.GetInstance(imagen);
                size = new Rectangle(img.Width / imgM.HorizontalResolution * 72, img.Height / imgM.VerticalResolution * 72);
                DocPdf.SetPageSize(size);
                img.ScaleToFit(img.Width / imgM.HorizontalResolution * 72, img.Height / imgM.VerticalResolution * 72);
                img.SetAbsolutePosition(0, 0);
                //Siempre nueva pï¿½gina cuando se escribe la imagen del TR
                DocPdf.NewPage();
                DirectContent.AddImage(img, false);
                DocPdf.SetPageSize(PageSize.A4);
                DocPdf.NewPage();
                PosicionY = DocPdf.PageSize.Top - MARGEN_ARRIBA;
                imgM.Dispose();
            }
            GC.Collect();
        }


        #endregion /METODOS



    }
}
