/*
 * Builds a report PDF from an InfoParticipacionesTR by adding sections to a DocumentoPDF in a
 * fixed order and then rendering it to bytes. The sections are the report header lines, a graph
 * section, an optional defect list, and one image section per supplied byte array. Sections appear
 * in the order they are added to Apartados, so changing the call order in LlenaContenido changes
 * the page order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BradeTo.GrafosTR.Desposito2InfoTR;
using BradeTo.GrafosTR.Estructuras;
using BradeTo.GrafosTR.InfoTR2Img;

namespace BradeTo.GrafosTR.InfoTR2PDF
{
    public class InfoTR2Pdf
    {
        /// <summary>
        /// Genera un PDF con los datos del informe y las imágenes proporcionadas. Cada imagen ocupa una pág. del PDF.
        /// </summary>
        /// <param name="infoTR"></param>
        /// <param name="imagenesTR"></param>
        /// <returns></returns>
        public static byte[] GeneraPDF(InfoParticipacionesTR infoTR, List<byte[]> imagenesTR)
        {
            // The document starts empty and is only rendered after LlenaContenido has added every
            // section.
            DocumentoPDF doc = new DocumentoPDF();
            LlenaContenido(doc, infoTR, imagenesTR);
            return doc.GeneraPDF(null, false);
        }

        /// <summary>
        /// Añade los Apartados al DocumentoPDF proporcionado partiendo del InfoTR.
        /// </summary>
        private static void LlenaContenido(DocumentoPDF pdf, InfoParticipacionesTR infoTR, List<byte[]> imagenesTR)
        {
            AñadeDatosInforme(pdf, infoTR);

            // The defect list is added only when at least one Error incidence exists; with none,
            // the images follow the graph section directly.
            if (infoTR.DameIncidencias(IncidenciaInfoParticipaciones.TipoIncidencia.Error).Any())
            {
                AñadeErrores(pdf, infoTR);
            }

            // Image sections come last and keep the order of the supplied list.
            AñadePaginasTR(pdf, imagenesTR);
        }

        /// <summary>
        /// Añade el apartado que incluye los datos generales del informe.
        /// </summary>
        private static void AñadeDatosInforme(DocumentoPDF pdf, InfoParticipacionesTR infoTR)
        {
            //9.	Cabecera informe
            ApartadoCampos apartadoCampos = new ApartadoCampos("Datos Informe", 30, false);

            // A null ParticipadaPrincipal leaves the name blank, so the line still prints as
            // "Sociedad: ".
            string denominContrat = infoTR.ParticipadaPrincipal != null ?
                        infoTR.ParticipadaPrincipal.Denominacion : string.Empty;
            apartadoCampos.AgregaLineaTexto($"Sociedad: {denominContrat}");
            
            // DateTime.MinValue is treated as no date and printed blank rather than as 01/01/0001.
            var fechaReput = infoTR.FechaReputacionCambioDatos == DateTime.MinValue ?
                                                        "" : infoTR.FechaReputacionCambioDatos.ToString("dd/MM/yyyy");
            apartadoCampos.AgregaLineaTexto($"Fecha Reputación Cambio de Datos: {fechaReput}");
            
            // This uses the local clock at generation time, so two runs over the same data produce
            // different bytes.
            apartadoCampos.AgregaLineaTexto($"Fecha de ejecución del informe: {DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")}");
            
            // When the company is not obliged to file, no defect summary is written here, but
            // LlenaContenido still adds the defect list if errors exist.
            if (!infoTR.ObligadaAPresentar)
            {
                apartadoCampos.AgregaLineaTexto(
                    "La sociedad ha declarado que no está obligada a presentar la identificación del Titular Real");
            }
            else
            {
                // This is the same Error query as in LlenaContenido, so the summary text matches
                // whether the defect list section is present.
                if (infoTR.DameIncidencias(IncidenciaInfoParticipaciones.TipoIncidencia.Error).Any())
                {
                    apartadoCampos.AgregaLineaTexto(
                        "Se han detectado defectos en la información declarada. En las páginas siguientes se listan estos defectos.");
                }
                else
                {
                    apartadoCampos.AgregaLineaTexto("La información declarada es correcta, no se han detectado defectos.");
                }
            }

            pdf.Apartados.Add(apartadoCampos);

            // añadimos el grafo
            float tamañoFuente = 10;
            // The same font size and dpi go to both graph renders, so the two bitmaps share one
            // scale.
            float dpi = 300;
            var bmpGraphTB = GraphGen.GetBmpTB(infoTR, tamañoFuente, dpi);
            var bmpGraphLR = GraphGen.GetBmpLR(infoTR, tamañoFuente, dpi);
            // Both bitmaps are handed to a single section, and this section is added after the
            // header lines.
            ApartadoGrafo ApartadoGrafo = new ApartadoGrafo("Grafo", bmpGraphTB, bmpGraphLR, 670, false);
            pdf.Apartados.Add(ApartadoGrafo);
        }


        /// <summary>
        /// Añade el apartado que incluye la lista de incidencias.
        /// </summary>
        private static void AñadeErrores(DocumentoPDF pdf, InfoParticipacionesTR infoTR)
        {
            ApartadoCampos apartadoCampos = new ApartadoCampos(
                "Lista de defectos detectados en la información declarada", 30, true);

            // Each Error incidence becomes one line with a "- " prefix and a trailing period,
            // using its string form.
            foreach (var error in infoTR.DameIncidencias(IncidenciaInfoParticipaciones.TipoIncidencia.Error))
            {
                apartadoCampos.AgregaLineaTexto($"- {error}.");
            }
            pdf.Apartados.Add(apartadoCampos);
        }

        private static void AñadePaginasTR(DocumentoPDF pdf, List<byte[]> imagenesTR)
        {
            // An empty list adds no image sections.
            foreach (var imgTR in imagenesTR)
            {
                ApartadoImagen apartadoImagen = new ApartadoImagen(imgTR, false);
                pdf.Apartados.Add(apartadoImagen);
            }
        }
    }
}
