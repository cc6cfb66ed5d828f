// Stand-in for Microsoft.Msagl.GraphViewerGdi.GraphRenderer (package AutomaticGraphLayout.GraphViewerGDI,
// not served here): lays the Drawing graph out with the real MSAGL layered layout and paints it with GDI+.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using Microsoft.Msagl.Core.Geometry.Curves;
using Microsoft.Msagl.Core.Layout;
using Microsoft.Msagl.Drawing;
using Microsoft.Msagl.Layout.Layered;
using Microsoft.Msagl.Miscellaneous;
using DColor = Microsoft.Msagl.Drawing.Color;
using DrawingGraph = Microsoft.Msagl.Drawing.Graph;
using GPoint = Microsoft.Msagl.Core.Geometry.Point;

namespace Microsoft.Msagl.GraphViewerGdi
{
    public class GraphRenderer
    {
        const string Fuente = "DejaVu Sans";
        readonly DrawingGraph _graph;

        public GraphRenderer(DrawingGraph graph)
        {
            _graph = graph;
        }

        public void CalculateLayout()
        {
            // Un margen alrededor del dibujo: también un grafo sin nodos (sin titulares declarados) tiene tamaño.
            var gg = new GeometryGraph { Margins = 10 };
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                foreach (var n in _graph.Nodes)
                {
                    SizeF t = Medir(g, n.LabelText, n.Label.FontSize, n.Label.FontStyle);
                    double w = t.Width + 2 * n.Attr.LabelMargin, h = t.Height + 2 * n.Attr.LabelMargin;
                    ICurve borde = n.Attr.Shape == Shape.Ellipse
                        ? CurveFactory.CreateEllipse(w * 0.75, h * 0.75, new GPoint())
                        : CurveFactory.CreateRectangle(w, h, new GPoint());
                    n.GeometryNode = new Core.Layout.Node(borde, n);
                    gg.Nodes.Add(n.GeometryNode);
                }
                foreach (var e in _graph.Edges)
                {
                    var ge = new Core.Layout.Edge(e.SourceNode.GeometryNode, e.TargetNode.GeometryNode) { UserData = e };
                    ge.EdgeGeometry.TargetArrowhead = new Arrowhead { Length = 6 };
                    if (!string.IsNullOrEmpty(e.LabelText))
                    {
                        SizeF t = Medir(g, e.LabelText, e.Label.FontSize, e.Label.FontStyle);
                        ge.Label = new Core.Layout.Label(t.Width, t.Height, ge);
                    }
                    e.GeometryEdge = ge;
                    gg.Edges.Add(ge);
                }
            }

            var settings = _graph.LayoutAlgorithmSettings;
            if (settings is SugiyamaLayoutSettings sugiyama)
            {
                switch (_graph.Attr.LayerDirection)
                {
                    case LayerDirection.LR: sugiyama.Transformation = PlaneTransformation.Rotation(Math.PI / 2); break;
                    case LayerDirection.RL: sugiyama.Transformation = PlaneTransformation.Rotation(-Math.PI / 2); break;
                    case LayerDirection.BT: sugiyama.Transformation = PlaneTransformation.Rotation(Math.PI); break;
                    default: sugiyama.Transformation = PlaneTransformation.UnitTransformation; break;
                }
            }
            LayoutHelpers.CalculateLayout(gg, settings, null);
            _graph.GeometryGraph = gg;
        }

        /// <summary>Pinta el grafo en la imagen, escalado para caber en ella y centrado.</summary>
        public void Render(Image image)
        {
            if (_graph.GeometryGraph == null)
                CalculateLayout();
            var caja = _graph.GeometryGraph.BoundingBox;
            double escala = Math.Min(image.Width / Math.Max(caja.Width, 1), image.Height / Math.Max(caja.Height, 1));
            double offX = (image.Width - caja.Width * escala) / 2, offY = (image.Height - caja.Height * escala) / 2;
            PointF P(GPoint p) => new PointF((float)((p.X - caja.Left) * escala + offX), (float)((caja.Top - p.Y) * escala + offY));

            using (var g = Graphics.FromImage(image))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.Clear(System.Drawing.Color.White);
                foreach (var e in _graph.Edges)
                {
                    var ge = e.GeometryEdge;
                    if (ge?.Curve == null) continue;
                    using (var pen = new Pen(Gdi(e.Attr.Color), (float)(e.Attr.LineWidth * escala)))
                    using (var brush = new SolidBrush(Gdi(e.Attr.Color)))
                    {
                        if (e.Attr.Styles.Contains(Style.Dashed)) pen.DashStyle = DashStyle.Dash;
                        else if (e.Attr.Styles.Contains(Style.Dotted)) pen.DashStyle = DashStyle.Dot;
                        // Each edge is drawn as 40 straight pieces through 41 evenly spaced
                        // parameter values of its curve, while MSAGL's own renderer draws the
                        // curve's segments themselves, Bezier pieces as Bezier curves, so tight
                        // bends can look slightly different here.
                        var puntos = Enumerable.Range(0, 41).Select(i => P(ge.Curve[ge.Curve.ParStart + (ge.Curve.ParEnd - ge.Curve.ParStart) * i / 40])).ToArray();
                        g.DrawLines(pen, puntos);
                        var flecha = ge.EdgeGeometry.TargetArrowhead;
                        if (flecha != null)
                            Flecha(g, brush, P(ge.Curve.End), P(flecha.TipPosition));
                    }
                    if (ge.Label != null)
                        Texto(g, e.Label, P(ge.Label.Center), escala);
                }
                foreach (var n in _graph.Nodes)
                {
                    var caj = n.GeometryNode.BoundingBox;
                    PointF a = P(caj.LeftTop), b = P(caj.RightBottom);
                    var rect = new RectangleF(a.X, a.Y, b.X - a.X, b.Y - a.Y);
                    using (var relleno = new SolidBrush(Gdi(n.Attr.FillColor)))
                    using (var pen = new Pen(Gdi(n.Attr.Color)))
                    {
                        if (n.Attr.Shape == Shape.Ellipse)
                        {
                            g.FillEllipse(relleno, rect);
                            g.DrawEllipse(pen, rect);
                        }
                        else if (n.Attr.Shape == Shape.Box)
                        {
                            g.FillRectangle(relleno, rect);
                            g.DrawRectangle(pen, rect.X, rect.Y, rect.Width, rect.Height);
                        }
                    }
                    Texto(g, n.Label, P(n.GeometryNode.Center), escala);
                }
            }
        }

        static SizeF Medir(Graphics g, string texto, double tam, Drawing.FontStyle estilo)
        {
            using (var f = new Font(Fuente, (float)tam, (System.Drawing.FontStyle)estilo, GraphicsUnit.Pixel))
                return g.MeasureString(texto ?? "", f);
        }

        static void Texto(Graphics g, Drawing.Label label, PointF centro, double escala)
        {
            if (string.IsNullOrEmpty(label.Text)) return;
            using (var f = new Font(Fuente, (float)(label.FontSize * escala), (System.Drawing.FontStyle)label.FontStyle, GraphicsUnit.Pixel))
            using (var brush = new SolidBrush(Gdi(label.FontColor)))
            using (var formato = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                g.DrawString(label.Text, f, brush, centro, formato);
        }

        static void Flecha(Graphics g, Brush brush, PointF inicio, PointF punta)
        {
            float dx = punta.X - inicio.X, dy = punta.Y - inicio.Y;
            g.FillPolygon(brush, new[] { punta, new PointF(inicio.X - dy / 2, inicio.Y + dx / 2), new PointF(inicio.X + dy / 2, inicio.Y - dx / 2) });
        }

        static System.Drawing.Color Gdi(DColor c) => System.Drawing.Color.FromArgb(c.A, c.R, c.G, c.B);
    }
}
