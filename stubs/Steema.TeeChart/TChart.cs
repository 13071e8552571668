// Stand-in for Steema.TeeChart.TChart (TeeChart chart control): a plain WinForms chart control over Chart, with a template file of its settings.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using System.Xml.Linq;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace Steema.TeeChart
{
    /// <summary>
    /// The chart control. It draws its Chart on every paint and repaints by itself on changes while
    /// AutoRepaint is true.
    /// </summary>
    public class TChart : Control
    {
        public TChart()
        {
            Chart = new Chart(this);
            AutoRepaint = true;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            Export = new Export(Chart);
            Import = new Import(Chart);
        }

        public Chart Chart { get; private set; }
        public bool AutoRepaint { get; set; }
        public Export Export { get; private set; }
        public Import Import { get; private set; }

        public SeriesCollection Series
        {
            get { return Chart.Series; }
        }

        public Axes Axes
        {
            get { return Chart.Axes; }
        }

        public TextShape Header
        {
            get { return Chart.Header; }
        }

        public Panel Panel
        {
            get { return Chart.Panel; }
        }

        public ToolsCollection Tools
        {
            get { return Chart.Tools; }
        }

        public Legend Legend
        {
            get { return Chart.Legend; }
        }

        /// <summary>A picture of the chart at the control's size.</summary>
        public Bitmap Bitmap
        {
            get
            {
                var bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, Height));
                using (var g = System.Drawing.Graphics.FromImage(bmp))
                {
                    Chart.Draw(g, new Rectangle(0, 0, bmp.Width, bmp.Height));
                }
                return bmp;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Chart.Draw(e.Graphics, ClientRectangle);
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            foreach (Tool t in Chart.Tools) t.MouseDown(e);
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            foreach (Tool t in Chart.Tools) t.MouseMove(e);
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            foreach (Tool t in Chart.Tools) t.MouseUp(e);
            base.OnMouseUp(e);
        }
    }

    /// <summary>Where the chart's export formats are.</summary>
    public class Export
    {
        internal Export(Chart chart)
        {
            Template = new TemplateExport(chart);
        }

        public TemplateExport Template { get; private set; }
    }

    /// <summary>Where the chart's import formats are.</summary>
    public class Import
    {
        internal Import(Chart chart)
        {
            Template = new TemplateImport(chart);
        }

        public TemplateImport Template { get; private set; }
    }

    /// <summary>
    /// Writes the chart's settings (header, panel, legend, the four axes and cursor tools; not the
    /// series or their data) to an XML template file:
    /// &lt;ChartTemplate&gt;&lt;Header Text=".."/&gt;&lt;Panel Color=".."/&gt;&lt;Legend Visible=".." VertSpacing=".."/&gt;&lt;Axis Name="Left" Automatic=".." .../&gt;...&lt;CursorTool Active=".." Color=".." UseChartRect=".."/&gt;&lt;/ChartTemplate&gt;
    /// </summary>
    public class TemplateExport
    {
        private readonly Chart chart;

        internal TemplateExport(Chart chart)
        {
            this.chart = chart;
        }

        /// <summary>
        /// This stub writes its own XML layout holding only the header, panel, legend, axis and
        /// cursor settings listed here, with no series or data; TeeChart's template export writes
        /// the whole chart, series included, in TeeChart's own template format, so files from one
        /// cannot be read by the other.
        /// </summary>
        public void Save(string fileName)
        {
            var root = new XElement("ChartTemplate",
                new XElement("Header", new XAttribute("Text", chart.Header.Text ?? string.Empty), new XAttribute("Visible", chart.Header.Visible)),
                new XElement("Panel", new XAttribute("Color", ColorTranslator.ToHtml(chart.Panel.Brush.Color)), new XAttribute("BackColor", ColorTranslator.ToHtml(chart.BackColor))),
                new XElement("Legend", new XAttribute("Visible", chart.Legend.Visible), new XAttribute("VertSpacing", chart.Legend.VertSpacing)),
                AxisElement("Left", chart.Axes.Left),
                AxisElement("Bottom", chart.Axes.Bottom),
                AxisElement("Right", chart.Axes.Right),
                AxisElement("Top", chart.Axes.Top));
            foreach (Tool t in chart.Tools)
            {
                var c = t as CursorTool;
                if (c == null) continue;
                root.Add(new XElement("CursorTool",
                    new XAttribute("Active", c.Active),
                    new XAttribute("Color", ColorTranslator.ToHtml(c.Pen.Color)),
                    new XAttribute("Width", c.Pen.Width),
                    new XAttribute("UseChartRect", c.UseChartRect)));
            }
            new XDocument(root).Save(fileName);
        }

        private static XElement AxisElement(string name, Axis a)
        {
            var inv = CultureInfo.InvariantCulture;
            return new XElement("Axis",
                new XAttribute("Name", name),
                new XAttribute("Visible", a.Visible),
                new XAttribute("Automatic", a.Automatic),
                new XAttribute("Minimum", a.Minimum.ToString(inv)),
                new XAttribute("Maximum", a.Maximum.ToString(inv)),
                new XAttribute("MinimumOffset", a.MinimumOffset),
                new XAttribute("MaximumOffset", a.MaximumOffset),
                new XAttribute("StartPosition", a.StartPosition.ToString(inv)),
                new XAttribute("EndPosition", a.EndPosition.ToString(inv)),
                new XAttribute("Increment", a.Increment.ToString(inv)),
                new XAttribute("GridVisible", a.Grid.Visible),
                new XAttribute("GridColor", ColorTranslator.ToHtml(a.Grid.Color)),
                new XAttribute("LabelStyle", a.Labels.Style),
                new XAttribute("DateTimeFormat", a.Labels.DateTimeFormat ?? string.Empty));
        }
    }

    /// <summary>Reads a template file written by TemplateExport; attributes left out keep their current values.</summary>
    public class TemplateImport
    {
        private readonly Chart chart;

        internal TemplateImport(Chart chart)
        {
            this.chart = chart;
        }

        /// <summary>
        /// This stub reads only the XML its own Save writes and throws FormatException on any other
        /// root or axis name. It changes only the listed settings, leaving series and non-cursor
        /// tools as they are, and replaces every cursor tool with one per CursorTool element, so a
        /// template without any removes them all. TeeChart's template import instead loads a whole
        /// chart, series included, from TeeChart's own format.
        /// </summary>
        public void Load(string fileName)
        {
            var root = XDocument.Load(fileName).Root;
            if (root == null || root.Name.LocalName != "ChartTemplate") throw new FormatException("Not a chart template: " + fileName);
            var header = root.Element("Header");
            if (header != null)
            {
                chart.Header.Text = Str(header, "Text", chart.Header.Text);
                chart.Header.Visible = Bool(header, "Visible", chart.Header.Visible);
            }
            var panel = root.Element("Panel");
            if (panel != null)
            {
                chart.Panel.Brush.Color = Col(panel, "Color", chart.Panel.Brush.Color);
                chart.BackColor = Col(panel, "BackColor", chart.BackColor);
            }
            var legend = root.Element("Legend");
            if (legend != null)
            {
                chart.Legend.Visible = Bool(legend, "Visible", chart.Legend.Visible);
                chart.Legend.VertSpacing = (int)Dbl(legend, "VertSpacing", chart.Legend.VertSpacing);
            }
            foreach (var e in root.Elements("Axis"))
            {
                Axis a;
                switch ((string)e.Attribute("Name"))
                {
                    case "Left": a = chart.Axes.Left; break;
                    case "Bottom": a = chart.Axes.Bottom; break;
                    case "Right": a = chart.Axes.Right; break;
                    case "Top": a = chart.Axes.Top; break;
                    default: throw new FormatException("Unknown axis in chart template: " + (string)e.Attribute("Name"));
                }
                a.Visible = Bool(e, "Visible", a.Visible);
                a.Automatic = Bool(e, "Automatic", a.Automatic);
                a.Minimum = Dbl(e, "Minimum", a.Minimum);
                a.Maximum = Dbl(e, "Maximum", a.Maximum);
                a.MinimumOffset = (int)Dbl(e, "MinimumOffset", a.MinimumOffset);
                a.MaximumOffset = (int)Dbl(e, "MaximumOffset", a.MaximumOffset);
                a.StartPosition = Dbl(e, "StartPosition", a.StartPosition);
                a.EndPosition = Dbl(e, "EndPosition", a.EndPosition);
                a.Increment = Dbl(e, "Increment", a.Increment);
                a.Grid.Visible = Bool(e, "GridVisible", a.Grid.Visible);
                a.Grid.Color = Col(e, "GridColor", a.Grid.Color);
                a.Labels.Style = (AxisLabelStyle)Enum.Parse(typeof(AxisLabelStyle), Str(e, "LabelStyle", a.Labels.Style.ToString()));
                a.Labels.DateTimeFormat = Str(e, "DateTimeFormat", a.Labels.DateTimeFormat);
            }
            var cursors = root.Elements("CursorTool");
            var old = new System.Collections.Generic.List<Tool>();
            foreach (Tool t in chart.Tools) if (t is CursorTool) old.Add(t);
            old.ForEach(chart.Tools.Remove);
            foreach (var e in cursors)
            {
                var c = new CursorTool(chart);
                c.Active = Bool(e, "Active", c.Active);
                c.Pen.Color = Col(e, "Color", c.Pen.Color);
                c.Pen.Width = (int)Dbl(e, "Width", c.Pen.Width);
                c.UseChartRect = Bool(e, "UseChartRect", c.UseChartRect);
            }
            chart.Invalidate();
        }

        private static string Str(XElement e, string name, string current)
        {
            var a = e.Attribute(name);
            return a == null ? current : a.Value;
        }

        private static bool Bool(XElement e, string name, bool current)
        {
            var a = e.Attribute(name);
            return a == null ? current : bool.Parse(a.Value);
        }

        private static double Dbl(XElement e, string name, double current)
        {
            var a = e.Attribute(name);
            return a == null ? current : double.Parse(a.Value, CultureInfo.InvariantCulture);
        }

        private static Color Col(XElement e, string name, Color current)
        {
            var a = e.Attribute(name);
            return a == null ? current : ColorTranslator.FromHtml(a.Value);
        }
    }
}
