/*
 * Builds MSAGL graphs of shareholdings between companies from an InfoParticipaciones and renders
 * them to bitmaps. GetGraph gives each company one node keyed by its GUID string and styles it by
 * role. It then adds three kinds of edges: dashed edges for indirect percentages, solid edges for
 * direct percentages, and edges from each assimilated entity to the main participated company.
 * GetBmp calls GetGraph, sets the layer direction and runs the layout before sizing the bitmap,
 * because the graph's size is only known after layout. DrawDemo is a separate fixed example that
 * writes a PNG.
 */
using BradeTo.GrafosTR.Estructuras;
using Microsoft.Msagl.Drawing;
using Microsoft.Msagl.GraphViewerGdi;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using Color = Microsoft.Msagl.Drawing.Color;
using FontStyle = Microsoft.Msagl.Drawing.FontStyle;

namespace BradeTo.GrafosTR.InfoTR2Img
{
    /// <summary>
    /// Stateless helper: every member is static and each call builds its own Graph, so calls share
    /// no state.
    /// </summary>
    public class GraphGen
    {
        /// <summary>
        /// Draws a fixed sample ownership graph with hardcoded names and percentages, lays it out
        /// top to bottom and saves it as a PNG at path.
        /// </summary>
        public static void DrawDemo(string path)
        {
            //Crear grafo
            Graph graph = new Graph();

            //Agregando aristas
            Edge edg1;
            // AddEdge with string ids creates any endpoint node that does not exist yet, so no
            // node is added explicitly in this method.
            edg1 = graph.AddEdge("PF1", "Sociedad C");
            edg1.LabelText = "90%";
            edg1.Label.FontSize = 6;
            Edge edg2;
            edg2 = graph.AddEdge("PF2", "Sociedad C");
            edg2.LabelText = "5%";
            edg2.Label.FontSize = 6;
            Edge edg3;
            edg3 = graph.AddEdge("Sociedad D", "Sociedad C");
            edg3.LabelText = "5%";
            edg3.Label.FontSize = 6;
            Edge edg8;
            edg8 = graph.AddEdge("PF3", "Sociedad B");
            edg8.LabelText = "50%";
            edg8.Label.FontSize = 6;
            Edge edg4;
            edg4 = graph.AddEdge("PF3", "Sociedad A");
            edg4.LabelText = "10%";
            edg4.Label.FontSize = 6;
            Edge edg9;
            edg9 = graph.AddEdge("Sociedad C", "Sociedad B");
            edg9.LabelText = "50%";
            edg9.Label.FontSize = 6;
            Edge edg5;
            edg5 = graph.AddEdge("PF4", "Sociedad A");
            edg5.LabelText = "30%";
            edg5.Label.FontSize = 6;

            Edge edg6;
            edg6 = graph.AddEdge("Sociedad B", "Sociedad A");
            edg6.LabelText = "60%";
            edg6.Label.FontSize = 6;

            Edge edg7;
            // A second, parallel edge between the same two nodes. It is styled red and dotted with
            // a two-line label, so it reads as an alternative figure next to the plain 60% edge.
            edg7 = graph.AddEdge("Sociedad B", "Sociedad A");
            edg7.LabelText = "64%" + Environment.NewLine + "63%";
            edg7.Label.FontSize = 6;
            edg7.Label.FontColor = Color.Red;
            edg7.Attr.Color = Color.Red;
            edg7.Attr.AddStyle(Style.Dotted);

            // These lookups rely on the edges above having already created the nodes with exactly
            // these ids.
            graph.FindNode("Sociedad D").Attr.FillColor = Color.Aquamarine;
            graph.FindNode("Sociedad C").Attr.FillColor = Color.Coral;
            graph.FindNode("Sociedad B").Attr.FillColor = Color.CadetBlue;
            graph.FindNode("Sociedad A").Attr.FillColor = Color.CornflowerBlue;

            // Plaintext draws only the label, with no border, so Sociedad A's fill colour set
            // above is not shown as a box.
            graph.FindNode("Sociedad A").Attr.Shape = Shape.Plaintext;
            graph.FindNode("Sociedad D").Attr.Shape = Shape.Box;
            graph.FindNode("Sociedad C").Attr.Shape = Shape.Box;
            graph.FindNode("Sociedad B").Attr.Shape = Shape.Box;

            graph.FindNode("Sociedad B").Attr.LabelMargin = 0;
            graph.FindNode("Sociedad C").Attr.LabelMargin = 2;
            graph.FindNode("Sociedad D").Attr.LabelMargin = 3;

            //Post Edges
            Edge edg;
            // Added after the node styling, so the new Sociedad E node keeps MSAGL's default look.
            edg = graph.AddEdge("PF1", "Sociedad E");
            edg.LabelText = "Texto";
            edg.Label.Width = -50;
            edg.Label.FontColor = Color.Brown;

            graph.Attr.LayerDirection = LayerDirection.TB;
            graph.LayoutAlgorithmSettings.EdgeRoutingSettings.EdgeRoutingMode = Microsoft.Msagl.Core.Routing.EdgeRoutingMode.SugiyamaSplines;

            //renderizar
            GraphRenderer gv = new GraphRenderer(graph);

            // The canvas is a fixed 600x800 pixels, whatever size the laid-out graph has.
            Bitmap bmp = new Bitmap(600, 800);

            gv.Render(bmp);

            bmp.Save(path, ImageFormat.Png);
        }
        /// <summary>
        /// Convenience wrapper that lays the graph out left to right.
        /// </summary>
        public static Bitmap GetBmpLR(InfoParticipaciones infoTR, float fontSize, float dpi)
        {
            
            return GetBmp(infoTR, LayerDirection.LR, fontSize, dpi);
        }
        /// <summary>
        /// Convenience wrapper that lays the graph out top to bottom.
        /// </summary>
        public static Bitmap GetBmpTB(InfoParticipaciones infoTR, float fontSize, float dpi)
        {
            return GetBmp(infoTR, LayerDirection.TB, fontSize, dpi);
        }
        public static Bitmap GetBmp(InfoParticipaciones infoTR, LayerDirection direction, float fontSize, float dpi)
        {
            Graph graph = GetGraph(infoTR);
            graph.Attr.LayerDirection = direction;
            GraphRenderer gv = new GraphRenderer(graph);
            //renderizar
            gv.CalculateLayout();
            // Layout units are treated as points (1/72 inch) and scaled to pixels; e.g. a
            // 360-unit-wide graph at dpi 150 gives 360*150/72 = 750 px. The int cast truncates,
            // and a zero result makes the Bitmap constructor throw.
            Bitmap bmp = new Bitmap((int)(graph.Width * dpi / 72.0), (int)(graph.Height * dpi / 72.0));
            gv.Render(bmp);
            //AL RENDERIZAR USANDO DPI HAY QUE USAR TAMBIÉN ESTA
            //https://stackoverflow.com/questions/11556401/printed-image-from-c-sharp-inconsistent-between-multiple-machines
            bmp.SetResolution(dpi * (20f / fontSize), dpi * (20f / fontSize));
            return bmp;
        }
        /// <summary>
        /// Builds the graph in passes: nodes for both sides of every participation, dashed indirect
        /// edges, solid direct edges, then assimilated nodes and their edges. Layer direction is
        /// left for the caller to set.
        /// </summary>
        public static Graph GetGraph(InfoParticipaciones infoTR)
        {

            //Crear grafo
            Graph graph = new Graph();

            //Añadir nodos
            Node nodoParticipada;
            Node nodoParticipante;
            foreach (var participacion in infoTR.Participaciones)
            {
                //Nodo participada
                nodoParticipada = graph.NodeMap[participacion.SociedadParticipada.GetGUID()] as Node;
                if (nodoParticipada == null)
                {
                    nodoParticipada = graph.AddNode(participacion.SociedadParticipada.GetGUID());
                }
                // Formatting runs every time a company appears, so the last row that mentions it
                // decides its label and shape. FormateaNodoTR does not reset fill or margin, so
                // those can carry over from an earlier format.
                if (participacion.SociedadParticipada.EsParticipadaPrincipal)
                {
                    FormateaNodoDeclarada(nodoParticipada, participacion.SociedadParticipada);
                }
                else
                {
                    FormateaNodoParticipada(nodoParticipada, participacion.SociedadParticipada);
                }

                //Nodo participante
                nodoParticipante = graph.NodeMap[participacion.SociedadParticipante.GetGUID()] as Node;
                if (nodoParticipante == null)
                {
                    nodoParticipante = graph.AddNode(participacion.SociedadParticipante.GetGUID());
                }
                // Main participants and assimilated entities are drawn as ellipses; every other
                // participant is a grey box.
                if (participacion.SociedadParticipante.EsParticipantePrincipal || participacion.SociedadParticipante.EsAsimilado)
                {
                    FormateaNodoTR(nodoParticipante, participacion.SociedadParticipante);
                }
                else
                {
                    FormateaNodoParticipante(nodoParticipante, participacion.SociedadParticipante);
                }
            }

            //Añadir aristas
            string textoEtiquetaV;
            string textoEtiquetaC;
            string textoEtiquetaD;
            string textoEtiquetaI;
            Edge edg;
            bool esError;
            // Only rows with some positive indirect figure get a dashed edge. A null value
            // compares as false, so it never qualifies a row on its own.
            foreach (var participacion in infoTR.Participaciones.Where(x => x.CapitalPorcentajeParticipacionIndirectaDeclarado > 0 ||
                x.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado > 0 ||
                x.CapitalPorcentajeParticipacionIndirectaCalculado > 0 ||
                x.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado > 0))
            {
                // The capital total is calculated indirect plus direct, with nulls counted as 0.
                // E.g. indirect 12.5 and direct 30 give "42.50% (D:30.00%,I:12.50%)". ToString
                // uses the current culture, so the decimal separator may be a comma.
                textoEtiquetaI = participacion.CapitalPorcentajeParticipacionIndirectaCalculado == null ? "0" : ((double)participacion.CapitalPorcentajeParticipacionIndirectaCalculado).ToString("0.00");
                textoEtiquetaD = participacion.CapitalPorcentajeParticipacionDirecta == null ? "0" : ((double)participacion.CapitalPorcentajeParticipacionDirecta).ToString("0.00");
                textoEtiquetaC = ((participacion.CapitalPorcentajeParticipacionIndirectaCalculado.GetValueOrDefault() + participacion.CapitalPorcentajeParticipacionDirecta.GetValueOrDefault()).ToString("0.00")) + "%";
                if (participacion.CapitalPorcentajeParticipacionDirecta != null)
                {
                    textoEtiquetaC += " (D:" + textoEtiquetaD + "%,I:" + textoEtiquetaI + "%)";
                }
                // The declared indirect figure is appended only when it is nonzero and its
                // two-decimal text differs from the calculated one. A declared 12.499 shows as
                // "12.50", matches a calculated 12.50 and is not repeated.
                if (participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != null && participacion.CapitalPorcentajeParticipacionIndirectaDeclarado != 0)
                {
                    string textoCapitalIndirectoDeclarado = participacion.CapitalPorcentajeParticipacionIndirectaDeclarado == null ? "0" : ((double)participacion.CapitalPorcentajeParticipacionIndirectaDeclarado).ToString("0.00");
                    if (textoCapitalIndirectoDeclarado != textoEtiquetaI)
                    {
                        textoEtiquetaC += " (Indirecto declarado: " + textoCapitalIndirectoDeclarado + "%)";
                    }
                }

                // textoEtiquetaI and textoEtiquetaD are reused for voting rights. The capital
                // values have already been copied into textoEtiquetaC, so overwriting them here is
                // harmless.
                textoEtiquetaI = participacion.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado == null ? "0" : ((double)participacion.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado).ToString("0.00");
                textoEtiquetaD = participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta == null ? "0" : ((double)participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta).ToString("0.00");
                textoEtiquetaV = ((participacion.DerechoDeVotoPorcentajeParticipacionIndirectaCalculado.GetValueOrDefault() + participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta.GetValueOrDefault()).ToString("0.00") + "%");
                if (participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta != null)
                {
                    textoEtiquetaV += " (D:" + textoEtiquetaD + "%,I:" + textoEtiquetaI + "%)";
                }
                if (participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != null && participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado != 0)
                {
                    string textoVotoIndirectoDeclarado = participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado == null ? "0" : ((double)participacion.DerechoDeVotoPorcentajeParticipacionIndirectaDeclarado).ToString("0.00");
                    if (textoVotoIndirectoDeclarado != textoEtiquetaI)
                    {
                        textoEtiquetaV += " (Indirecto declarado: " + textoVotoIndirectoDeclarado + "%)";
                    }
                }
                // Edges run from the owner to the owned company, so arrows point at the
                // participated company.
                edg = graph.AddEdge(participacion.SociedadParticipante.GetGUID(), participacion.SociedadParticipada.GetGUID());
                // The edge turns red if either the capital or the voting indirect calculation is
                // flagged as wrong.
                esError = (participacion.ErrorPorcentajeCalculadoParticipacionIndirectaCapital || participacion.ErrorPorcentajeCalculadoParticipacionIndirectaDerechoDeVoto);
                // Identical capital and voting texts are shown once without a prefix. Different
                // texts are shown on two lines with C: and V: prefixes.
                if (textoEtiquetaC == textoEtiquetaV)
                {
                    FormateaFlechaIndirecta(edg, textoEtiquetaC, esError);
                }else if (textoEtiquetaC == "")
                {
                    FormateaFlechaIndirecta(edg, "V: " + textoEtiquetaV, esError);
                }
                else if (textoEtiquetaV == "")
                {
                    FormateaFlechaIndirecta(edg, "C: " + textoEtiquetaC, esError);
                }
                else if (textoEtiquetaC != textoEtiquetaV)
                {
                    FormateaFlechaIndirecta(edg, "C: " + textoEtiquetaC + Environment.NewLine + "V: " + textoEtiquetaV, esError);
                }
            }
            // A row with both indirect and direct figures gets two parallel edges between the same
            // nodes: one dashed from the previous loop and one solid from this one.
            foreach (var participacion in infoTR.Participaciones.Where(x => x.CapitalPorcentajeParticipacionDirecta > 0 || x.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta > 0))
            {
                bool esCapital = false;
                bool esDerechoDeVoto = false;
                if (participacion.CapitalPorcentajeParticipacionDirecta != null && (double)participacion.CapitalPorcentajeParticipacionDirecta > 0)
                {
                    esCapital = true;
                }
                if (participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta != null && (double)participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta > 0)
                {
                    esDerechoDeVoto = true;
                }
                if (esCapital || esDerechoDeVoto)
                {
                    edg = graph.AddEdge(participacion.SociedadParticipante.GetGUID(), participacion.SociedadParticipada.GetGUID());
                    string textoEtiqueta = "";
                    if (esCapital && esDerechoDeVoto)
                    {
                        // Direct labels use the value's default ToString rather than "0.00", e.g.
                        // 25 gives " 25% ". The surrounding spaces pad the label away from the
                        // line.
                        if (participacion.CapitalPorcentajeParticipacionDirecta == participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta)
                        {
                            textoEtiqueta = " " + participacion.CapitalPorcentajeParticipacionDirecta + "% ";
                        }
                        else
                        {
                            // Each line ends with a newline, so the label has a trailing blank
                            // line.
                            textoEtiqueta = " C: " + participacion.CapitalPorcentajeParticipacionDirecta + "% " + Environment.NewLine;
                            textoEtiqueta += " V: " + participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta + "% " + Environment.NewLine;
                        }
                    }
                    else if (esCapital)
                    {
                        // Capital-only labels carry no prefix; voting-only labels get "V:", so an
                        // unprefixed number means capital.
                        textoEtiqueta = " " + participacion.CapitalPorcentajeParticipacionDirecta + "% ";
                    }
                    else if (esDerechoDeVoto)
                    {
                        textoEtiqueta = " V: " + participacion.DerechoDeVotoOCapitalPorcentajeParticipacionDirecta + "% ";
                    }
                    FormateaFlecha(edg, textoEtiqueta);
                }
            }
            // Adds assimilated entities that no participation row has already placed in the graph,
            // so none is duplicated.
            foreach (var asimilado in infoTR.Asimilados)
            {
                if (!graph.NodeMap.ContainsKey(asimilado.GetGUID()))
                {
                    FormateaNodoTR(graph.AddNode(asimilado.GetGUID()), asimilado);
                }
            }
            foreach (var asimilado in infoTR.Asimilados)
            {
                // Every assimilated entity is linked to the main participated company with an
                // unlabelled black edge. AddEdge creates the main company's node if no row added
                // it.
                FormateaFlechaAsimilado(graph.AddEdge(asimilado.GetGUID(), infoTR.ParticipadaPrincipal.GetGUID()), "");
            }

            //Post Edges
            graph.LayoutAlgorithmSettings.EdgeRoutingSettings.EdgeRoutingMode = Microsoft.Msagl.Core.Routing.EdgeRoutingMode.SugiyamaSplines;
            return graph;
        }
        /// <summary>
        /// Participants and participated companies get the same grey-box style labelled "name -
        /// nationality".
        /// </summary>
        private static void FormateaNodoParticipante(Node nodo, Sociedad sociedad)
        {
            string textoEtiqueta = string.Format("{0} - {1}", sociedad.Denominacion, sociedad.Nacionalidad);
            FormateaNodoDefecto(nodo, textoEtiqueta);
        }
        private static void FormateaNodoParticipada(Node nodo, Sociedad sociedad)
        {
            string textoEtiqueta = string.Format("{0} - {1}", sociedad.Denominacion, sociedad.Nacionalidad);
            FormateaNodoDefecto(nodo, textoEtiqueta);
        }
        /// <summary>
        /// The main declared company is labelled by document and name in a CadetBlue box, which
        /// sets it apart from the grey defaults.
        /// </summary>
        private static void FormateaNodoDeclarada(Node nodo, Sociedad sociedad)
        {
            string textoEtiqueta = string.Format("{0} - {1}", sociedad.Documento, sociedad.Denominacion);
            nodo.Attr.Shape = Shape.Box;
            nodo.Attr.FillColor = Color.CadetBlue;
            nodo.Attr.LabelMargin = 10;
            nodo.LabelText = textoEtiqueta;
        }
        /// <summary>
        /// Sets only shape and label, so fill colour and margin stay as an earlier format left
        /// them, or MSAGL defaults for a new node.
        /// </summary>
        private static void FormateaNodoTR(Node nodo, Sociedad sociedad)
        {
            nodo.Attr.Shape = Shape.Ellipse;
            string textoEtiqueta = string.Format("{0} - {1}", sociedad.Denominacion, sociedad.Nacionalidad);
            nodo.LabelText = textoEtiqueta;
        }
        private static void FormateaNodoDefecto(Node nodo, string textoEtiqueta)
        {
            nodo.Attr.Shape = Shape.Box;
            nodo.Attr.FillColor = Color.LightGray;
            nodo.Attr.LabelMargin = 10;
            nodo.LabelText = textoEtiqueta;
        }
        /// <summary>
        /// Base style for direct edges: solid grey line of width 2 with a bold 6-point black label.
        /// FormateaFlechaIndirecta builds on it.
        /// </summary>
        private static void FormateaFlecha(Edge edge, string textoEtiqueta)
        {
            edge.Attr.AddStyle(Style.Solid);
            edge.Attr.Color = Color.Gray;
            edge.Attr.LineWidth = 2;
            edge.LabelText = textoEtiqueta;
            edge.Label.FontColor = Color.Black;
            edge.Label.FontSize = 6;
            edge.Label.FontStyle = FontStyle.Bold;
        }
        /// <summary>
        /// Same as FormateaFlecha but with a black line, so assimilation links stand out from grey
        /// ownership edges.
        /// </summary>
        private static void FormateaFlechaAsimilado(Edge edge, string textoEtiqueta)
        {
            edge.Attr.AddStyle(Style.Solid);
            edge.Attr.Color = Color.Black;
            edge.Attr.LineWidth = 2;
            edge.LabelText = textoEtiqueta;
            edge.Label.FontColor = Color.Black;
            edge.Label.FontSize = 6;
            edge.Label.FontStyle = FontStyle.Bold;
        }
        private static void FormateaFlechaIndirecta(Edge edge, string textoEtiqueta, bool esError)
        {
            FormateaFlecha(edge, textoEtiqueta);
            // ClearStyles removes the Solid style added by FormateaFlecha; without it both Solid
            // and Dashed would be on the edge.
            edge.Attr.ClearStyles();
            edge.Attr.AddStyle(Style.Dashed);
            if (esError)
            {
                edge.Attr.Color = Color.Red;
            }
            else
            {
                edge.Attr.Color = Color.Gray;
            }
            // The label takes the line's colour, so error edges have red text as well as a red
            // line.
            edge.Label.FontColor = edge.Attr.Color;
        }
    }
}
