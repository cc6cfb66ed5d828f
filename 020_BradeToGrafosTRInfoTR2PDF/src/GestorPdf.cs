/*
 * Builds a PDF report from an InfoTR and returns it as bytes. Sections are added to the document's
 * Apartados list in the order they should appear: first the report data and the graph, then the
 * list of defects when there is one, then one image section for each entry in PaginasTR. Rendering
 * happens only after every section has been added.
 */
using BradeTo.GrafosTR.Estructuras;
using BradeTo.GrafosTR.InfoTR2Img;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System;
using System.Drawing;
using System.Linq;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class GestorPdf
    {
        public byte[] GeneraPDF(InfoTR infoTR)
        {
            DocumentoPDF pdf = new DocumentoPDF();
            LlenaContenido(pdf, infoTR);
            return pdf.GeneraPDF(null, false);
        }

        private void LlenaContenido(DocumentoPDF pdf, InfoTR infoTR)
        {
            AñadeDatosInforme(pdf, infoTR);
            // The defects section is added only when Errores has at least one entry, so a report
            // with no errors goes straight from the graph to the page images.
            if ( infoTR.Errores.Any() )
            {
                AñadeErrores(pdf, infoTR);
            }
            AñadePaginasTR(pdf, infoTR);       
        }

        private void AñadeDatosInforme(DocumentoPDF pdf, InfoTR infoTR)
        {
            ApartadoCampos apartado = new ApartadoCampos("Datos Informe", 30f, false);
            apartado.AgregaLineaTexto($"Sociedad: {infoTR.NombreSociedadPrincipal}");
            // An unset date (default(DateTime)) prints as an empty value instead of 01/01/0001.
            String fecha = (infoTR.FechaReputacionCambioDatos == default(DateTime)) ? "" : infoTR.FechaReputacionCambioDatos.ToString("dd/MM/yyyy");
            apartado.AgregaLineaTexto($"Fecha Reputación Cambio de Datos: {fecha}");
            apartado.AgregaLineaTexto($"Fecha de ejecución del informe: {DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")}");
            // The first matching branch wins, so a company that declares it is not obliged to file
            // gets that message even if Errores has entries.
            if (!infoTR.ObligadaAPresentar)
            {
                apartado.AgregaLineaTexto("La sociedad ha declarado que no está obligada a presentar la identificación del Titular Real");
            }
            else if (infoTR.Errores.Any())
            {
                apartado.AgregaLineaTexto("Se han detectado defectos en la información declarada. En las páginas siguientes se listan estos defectos.");
            }
            else
            {
                apartado.AgregaLineaTexto("La información declarada es correcta, no se han detectado defectos.");
            }            
            pdf.Apartados.Add(apartado);

            float ancho = 10;
            float altoRoot = 300;
            bool incluyeNodosVacios = true;
            // Both orientations of the graph are drawn with the same width, root height and
            // empty-node setting, and the graph section receives both images.
            Bitmap imgTopBottom = GraphGen.GetBmpTB(infoTR, ancho, altoRoot, incluyeNodosVacios);
            Bitmap imgLeftRight = GraphGen.GetBmpLR(infoTR, ancho, altoRoot, incluyeNodosVacios);

            ApartadoGrafo grafo = new ApartadoGrafo("Grafo", imgTopBottom, imgLeftRight, 670f, false);
            pdf.Apartados.Add(grafo);
        }

        private void AñadeErrores(DocumentoPDF pdf, InfoTR infoTR) 
        {
            ApartadoCampos apartado = new ApartadoCampos("Lista de defectos detectados en la información declarada", 30f, true);
            foreach ( String error in infoTR.Errores ) {
                apartado.AgregaLineaTexto($"- {error}.");
            }
            pdf.Apartados.Add(apartado);
        }

        private void AñadePaginasTR(DocumentoPDF pdf, InfoTR infoTR)
        {
            // Each byte array becomes its own image section, in the same order as PaginasTR.
            foreach(byte[] paginaTR in infoTR.PaginasTR ) 
            {
                ApartadoImagen paginaImagen = new ApartadoImagen(paginaTR, false);
                pdf.Apartados.Add(paginaImagen);
            }
        }
    }
}
