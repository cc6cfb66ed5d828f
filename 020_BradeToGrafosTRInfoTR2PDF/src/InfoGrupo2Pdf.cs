/*
 * Builds a group shareholding report as PDF bytes by filling a DocumentoPDF with sections, which
 * it writes in list order. The sections are report data with the company name and graph, then an
 * error list only when errors exist, then one page per TR image.
 */
using BradeTo.GrafosTR.Desposito2InfoTR;
using BradeTo.GrafosTR.Estructuras;
using BradeTo.GrafosTR.InfoTR2Img;
using System.Collections.Generic;
using System.Linq;

namespace BradeTo.GrafosTR.InfoTR2PDF
{    
    public class InfoGrupo2Pdf
    {
        public static byte[] GeneraPDF(InfoParticipacionesGrupo infoTR, List<byte[]> imagenesTR)
        {
            DocumentoPDF documento = new DocumentoPDF();
            LlenaContenido(documento, infoTR, imagenesTR);

            // Passes no page-event handler, and false means no test watermark is stamped.
            return documento.GeneraPDF(null, false);
        }

        private static void LlenaContenido(DocumentoPDF pdf, InfoParticipacionesGrupo infoTR, List<byte[]> imagenesTR)
        {
            AñadeDatosInforme(pdf, infoTR);

            // The error section is added only when at least one Error incident exists.
            if (infoTR.DameIncidencias(IncidenciaInfoParticipaciones.TipoIncidencia.Error).Any())
            {
                AñadeErrores(pdf, infoTR);
            }

            AñadePaginasTR(pdf, imagenesTR);
        }
        
        private static void AñadeDatosInforme(DocumentoPDF pdf, InfoParticipacionesGrupo infoTR)
        {
            //Seccion INFORME
            ApartadoCampos ap = new ApartadoCampos("Datos Informe", 30, false);
            // With no main participated entity, the line reads just "Sociedad: ".
            var sociedad = infoTR.ParticipadaPrincipal != null ? infoTR.ParticipadaPrincipal.Denominacion : string.Empty;
            ap.AgregaLineaTexto($"Sociedad: {sociedad}");
            pdf.Apartados.Add(ap);

            // Both layouts are built so DocumentoPDF can pick whichever fits the 670-point area,
            // rotating one if neither fits.
            var graph = GraphGen.GetBmpTB(infoTR, 10.0f, 300.0f);
            var graphLR = GraphGen.GetBmpLR(infoTR, 10.0f, 300.0f);
            ApartadoGrafo apInfoTR = new ApartadoGrafo("Grafo", graph, graphLR, 670, false);
            pdf.Apartados.Add(apInfoTR);
        }
        
        private static void AñadeErrores(DocumentoPDF pdf, InfoParticipacionesGrupo infoTR)
        {
            // The true page break puts the defect list on a fresh page.
            ApartadoCampos ap = new ApartadoCampos("Lista de defectos detectados en la información declarada", 30, true);
            //Añadimos las incidencias
            foreach (IncidenciaInfoParticipaciones inc in infoTR.DameIncidencias(IncidenciaInfoParticipaciones.TipoIncidencia.Error))
            {
                ap.AgregaLineaTexto($"- {inc}.");
            }
            pdf.Apartados.Add(ap);

            
            
        }

        private static void AñadePaginasTR(DocumentoPDF pdf, List<byte[]> imagenesTR)
        {
            //Insertamos página a página
            foreach (byte[] img in imagenesTR)
            {
                // No break is requested here because AñadeImagen always opens its own image-sized
                // page and then restores A4.
                ApartadoImagen ap = new ApartadoImagen(img, false);
                pdf.Apartados.Add(ap);
            }
        }
    }
}
