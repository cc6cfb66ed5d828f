// Stand-in for Microsoft.Msagl.GraphViewerGdi.GViewer (package AutomaticGraphLayout.GraphViewerGDI, not served
// here): a plain WinForms control that shows the Drawing graph, laid out and painted by GraphRenderer, fitted to
// the control. It has no toolbar, zoom, hit tree, editing, routing or saving of its own: the properties for those
// are kept as the forms' designers set them.
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Msagl.Core.Geometry.Curves;
using Microsoft.Msagl.Layout.Layered;
using DrawingGraph = Microsoft.Msagl.Drawing.Graph;

namespace Microsoft.Msagl.GraphViewerGdi
{
    public enum LayoutMethod { SugiyamaScheme, UseSettingsOfTheGraph }

    public class GViewer : UserControl
    {
        DrawingGraph _graph;
        GraphRenderer _renderer;

        public GViewer()
        {
            DoubleBuffered = true;
            ResizeRedraw = true;
            BackColor = System.Drawing.Color.White;
        }

        public LayoutMethod CurrentLayoutMethod { get; set; } = LayoutMethod.UseSettingsOfTheGraph;
        public bool NeedToCalculateLayout { get; set; } = true;

        /// <summary>El grafo que se muestra: al asignarlo se calcula su disposición y se repinta.</summary>
        public DrawingGraph Graph
        {
            get => _graph;
            set
            {
                _graph = value;
                _renderer = null;
                if (value != null)
                {
                    if (CurrentLayoutMethod == LayoutMethod.SugiyamaScheme && !(value.LayoutAlgorithmSettings is SugiyamaLayoutSettings))
                        value.LayoutAlgorithmSettings = new SugiyamaLayoutSettings();
                    _renderer = new GraphRenderer(value);
                    if (NeedToCalculateLayout || value.GeometryGraph == null)
                        _renderer.CalculateLayout();
                }
                Invalidate();
            }
        }

        // Lo que el visor real ofrece y esta sustitución no hace (barra, zoom, edición, rutas, guardado).
        public PlaneTransformation Transform { get; set; }
        public bool ToolBarIsVisible { get; set; }
        public bool BuildHitTree { get; set; }
        public bool LayoutEditingEnabled { get; set; }
        public bool AsyncLayout { get; set; }
        public bool BackwardEnabled { get; set; }
        public bool ForwardEnabled { get; set; }
        public bool EdgeInsertButtonVisible { get; set; }
        public bool InsertingEdge { get; set; }
        public bool LayoutAlgorithmSettingsButtonVisible { get; set; }
        public bool NavigationVisible { get; set; }
        public bool PanButtonPressed { get; set; }
        public bool WindowZoomButtonPressed { get; set; }
        public bool SaveAsImageEnabled { get; set; }
        public bool SaveAsMsaglEnabled { get; set; }
        public bool SaveButtonVisible { get; set; }
        public bool SaveGraphButtonVisible { get; set; }
        public bool SaveInVectorFormatEnabled { get; set; }
        public bool UndoRedoButtonsVisible { get; set; }
        public string FileName { get; set; } = "";
        public double ArrowheadLength { get; set; }
        public double LooseOffsetForRouting { get; set; }
        public double TightOffsetForRouting { get; set; }
        public double OffsetForRelaxingInRouting { get; set; }
        public double PaddingForEdgeRouting { get; set; }
        public double MouseHitDistance { get; set; }
        public double ZoomF { get; set; } = 1;
        public double ZoomWindowThreshold { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (_renderer == null || ClientSize.Width <= 0 || ClientSize.Height <= 0)
                return;
            using (var imagen = new Bitmap(ClientSize.Width, ClientSize.Height))
            {
                _renderer.Render(imagen);
                e.Graphics.DrawImage(imagen, 0, 0);
            }
        }
    }
}
