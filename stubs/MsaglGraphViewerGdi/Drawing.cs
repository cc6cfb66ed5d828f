// Stand-in for the Microsoft.Msagl.Drawing model of MSAGL (packages AutomaticGraphLayout.Drawing /
// GraphViewerGDI, not served here): the graph, node, edge and attribute members that the GrafosTR parts call.
// The layout itself is done by the real MSAGL engine (package AutomaticGraphLayout) in GraphRenderer.
using System.Collections;
using System.Collections.Generic;
using Microsoft.Msagl.Core.Layout;
using Microsoft.Msagl.Layout.Layered;

namespace Microsoft.Msagl.Drawing
{
    public enum Shape { Box, Ellipse, Plaintext }
    public enum Style { Solid, Dashed, Dotted }
    public enum LayerDirection { TB, LR, BT, RL }
    [System.Flags]
    public enum FontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }

    public struct Color
    {
        public byte A, R, G, B;
        public Color(byte r, byte g, byte b) { A = 255; R = r; G = g; B = b; }
        static Color De(System.Drawing.Color c) => new Color(c.R, c.G, c.B);
        public static Color Black => De(System.Drawing.Color.Black);
        public static Color White => De(System.Drawing.Color.White);
        public static Color Red => De(System.Drawing.Color.Red);
        public static Color Gray => De(System.Drawing.Color.Gray);
        public static Color LightGray => De(System.Drawing.Color.LightGray);
        public static Color Brown => De(System.Drawing.Color.Brown);
        public static Color CadetBlue => De(System.Drawing.Color.CadetBlue);
        public static Color Aquamarine => De(System.Drawing.Color.Aquamarine);
        public static Color Coral => De(System.Drawing.Color.Coral);
        public static Color CornflowerBlue => De(System.Drawing.Color.CornflowerBlue);
        public static bool operator ==(Color a, Color b) => a.A == b.A && a.R == b.R && a.G == b.G && a.B == b.B;
        public static bool operator !=(Color a, Color b) => !(a == b);
        public override bool Equals(object o) => o is Color c && c == this;
        public override int GetHashCode() => (A << 24) | (R << 16) | (G << 8) | B;
    }

    public class Label
    {
        public string Text { get; set; } = "";
        public double FontSize { get; set; } = 12;
        public Color FontColor { get; set; } = Color.Black;
        public FontStyle FontStyle { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }
    }

    public class NodeAttr
    {
        public Shape Shape { get; set; } = Shape.Box;
        public Color FillColor { get; set; } = Color.White;
        public Color Color { get; set; } = Color.Black;
        public int LabelMargin { get; set; } = 1;
    }

    public class EdgeAttr
    {
        readonly List<Style> _estilos = new List<Style>();
        public Color Color { get; set; } = Color.Black;
        public double LineWidth { get; set; } = 1;
        public IEnumerable<Style> Styles => _estilos;
        public void AddStyle(Style estilo) { if (!_estilos.Contains(estilo)) _estilos.Add(estilo); }
        public void ClearStyles() => _estilos.Clear();
    }

    public class GraphAttr
    {
        public LayerDirection LayerDirection { get; set; } = LayerDirection.TB;
    }

    public class Node
    {
        public Node(string id) { Id = id; Label.Text = id; }
        public string Id { get; }
        public Label Label { get; } = new Label();
        public string LabelText { get => Label.Text; set => Label.Text = value; }
        public NodeAttr Attr { get; } = new NodeAttr();
        internal Core.Layout.Node GeometryNode { get; set; }
    }

    public class Edge
    {
        public Edge(Node source, Node target) { SourceNode = source; TargetNode = target; }
        public Node SourceNode { get; }
        public Node TargetNode { get; }
        public string Source => SourceNode.Id;
        public string Target => TargetNode.Id;
        public Label Label { get; } = new Label { FontSize = 12 };
        public string LabelText { get => Label.Text; set => Label.Text = value; }
        public EdgeAttr Attr { get; } = new EdgeAttr();
        internal Core.Layout.Edge GeometryEdge { get; set; }
    }

    public class Graph
    {
        readonly Hashtable _nodeMap = new Hashtable();
        readonly List<Node> _nodes = new List<Node>();
        readonly List<Edge> _edges = new List<Edge>();

        /// <summary>Nodos por identificador; devuelve null para un identificador que no está.</summary>
        public Hashtable NodeMap => _nodeMap;
        public IEnumerable<Node> Nodes => _nodes;
        public IEnumerable<Edge> Edges => _edges;
        public GraphAttr Attr { get; } = new GraphAttr();
        public LayoutAlgorithmSettings LayoutAlgorithmSettings { get; set; } = new SugiyamaLayoutSettings();
        public GeometryGraph GeometryGraph { get; set; }
        public double Width => GeometryGraph?.Width ?? 0;
        public double Height => GeometryGraph?.Height ?? 0;

        public Node AddNode(string id)
        {
            if (_nodeMap[id] is Node existente)
                return existente;
            var nodo = new Node(id);
            _nodeMap[id] = nodo;
            _nodes.Add(nodo);
            return nodo;
        }

        public Node FindNode(string id) => _nodeMap[id] as Node;

        public Edge AddEdge(string source, string target)
        {
            // The new edge goes only into the graph's list, and the nodes here keep no edge
            // collections, unlike MSAGL, whose AddEdge also records the edge among the source
            // node's out-edges and the target node's in-edges.
            var arista = new Edge(AddNode(source), AddNode(target));
            _edges.Add(arista);
            return arista;
        }
    }
}
