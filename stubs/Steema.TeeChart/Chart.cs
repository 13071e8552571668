// Stand-in for Steema.TeeChart.Chart (TeeChart chart control): the chart's series, axes, header, panel and tools, and how it lays them out and draws them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace Steema.TeeChart
{
    /// <summary>The series of a chart, in drawing order.</summary>
    public class SeriesCollection : IEnumerable
    {
        private readonly Chart chart;
        private readonly List<Series> items = new List<Series>();

        internal SeriesCollection(Chart chart)
        {
            this.chart = chart;
        }

        public int Count
        {
            get { return items.Count; }
        }

        public Series this[int index]
        {
            get { return items[index]; }
        }

        public Series Add(Series series)
        {
            if (series.Chart != null && series.Chart != chart) series.Chart.Series.Remove(series);
            if (!items.Contains(series)) items.Add(series);
            series.Chart = chart;
            series.AssignColor(items.Count - 1);
            chart.Invalidate();
            return series;
        }

        /// <summary>The first series with this exact title, or null.</summary>
        public Series WithTitle(string title)
        {
            return items.Find(s => string.Equals(s.Title, title));
        }

        public int IndexOf(Series series)
        {
            return items.IndexOf(series);
        }

        public void Remove(Series series)
        {
            if (items.Remove(series)) series.Chart = null;
            chart.Invalidate();
        }

        public void Clear()
        {
            foreach (var s in items) s.Chart = null;
            items.Clear();
            chart.Invalidate();
        }

        public void RemoveAllSeries()
        {
            Clear();
        }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    /// <summary>The chart's background.</summary>
    public class Panel
    {
        public Panel()
        {
            Brush = new ChartBrush(SystemColors.Control);
        }

        public ChartBrush Brush { get; private set; }
    }

    /// <summary>The list of series titles beside the chart, under its own title.</summary>
    public class Legend
    {
        public Legend()
        {
            Title = new TextShape();
            Visible = true;
        }

        public TextShape Title { get; private set; }
        /// <summary>Extra pixels between the rows.</summary>
        public int VertSpacing { get; set; }
        public bool Visible { get; set; }

        internal Font Font
        {
            get { return Title.Font; }
        }

        internal IEnumerable<string> Lines(Chart chart)
        {
            if (!string.IsNullOrEmpty(Title.Text)) yield return Title.Text;
            // The legend always has one row per series title, even when the chart holds a single
            // series; TeeChart's default legend style lists that lone series' points instead of
            // its title.
            foreach (Series s in chart.Series) yield return s.Title;
        }

        /// <summary>The width the legend takes, 0 when it is not drawn.</summary>
        internal int Width(Chart chart)
        {
            if (!Visible || chart.Series.Count == 0) return 0;
            int w = 0;
            foreach (var line in Lines(chart)) w = Math.Max(w, TextRenderer.MeasureText(line ?? string.Empty, Font).Width);
            return w + 30;
        }

        internal void Draw(System.Drawing.Graphics g, Chart chart, ChartLayout layout)
        {
            int width = Width(chart);
            if (width == 0) return;
            int x = layout.Rect.Right + 8, y = layout.Rect.Top;
            if (!string.IsNullOrEmpty(Title.Text))
            {
                g.DrawString(Title.Text, Font, Brushes.Black, x, y);
                y += Font.Height + VertSpacing;
            }
            foreach (Series s in chart.Series)
            {
                using (var b = new SolidBrush(s.Color)) g.FillRectangle(b, x, y + Font.Height / 2 - 3, 14, 6);
                g.DrawString(s.Title, Font, Brushes.Black, x + 18, y);
                y += TextRenderer.MeasureText(s.Title ?? string.Empty, Font).Height + VertSpacing;
            }
        }
    }

    /// <summary>What a chart holds and how it draws itself into a rectangle.</summary>
    public class Chart
    {
        private readonly TChart owner;

        internal Chart(TChart owner)
        {
            this.owner = owner;
            Series = new SeriesCollection(this);
            Axes = new Axes(this);
            Header = new TextShape();
            Panel = new Panel();
            Tools = new ToolsCollection(this);
            Legend = new Legend();
            BackColor = Color.White;
        }

        public SeriesCollection Series { get; private set; }
        public Axes Axes { get; private set; }
        public TextShape Header { get; private set; }
        public Panel Panel { get; private set; }
        public ToolsCollection Tools { get; private set; }
        public Legend Legend { get; private set; }
        /// <summary>The colour inside the axes.</summary>
        public Color BackColor { get; set; }

        /// <summary>Asks the control to repaint when it repaints by itself and is on this thread.</summary>
        public void Invalidate()
        {
            if (owner != null && owner.AutoRepaint && owner.IsHandleCreated && !owner.InvokeRequired) owner.Invalidate();
        }

        internal ChartLayout CreateLayout()
        {
            var size = owner == null ? new Size(400, 300) : owner.ClientSize;
            return new ChartLayout(this, new Rectangle(Point.Empty, size));
        }

        internal void Draw(System.Drawing.Graphics g, Rectangle bounds)
        {
            var layout = new ChartLayout(this, bounds);
            using (var b = new SolidBrush(Panel.Brush.Color)) g.FillRectangle(b, bounds);
            if (Header.Visible && !string.IsNullOrEmpty(Header.Text))
            {
                var format = new StringFormat { Alignment = StringAlignment.Center };
                g.DrawString(Header.Text, Header.Font, Brushes.Black, new RectangleF(bounds.Left, bounds.Top + 2, bounds.Width, layout.Rect.Top - bounds.Top), format);
            }
            var rect = layout.Rect;
            if (rect.Width <= 0 || rect.Height <= 0) return;
            using (var b = new SolidBrush(BackColor)) g.FillRectangle(b, rect);

            DrawVerticalAxis(g, layout, Axes.Left);
            foreach (Axis a in Axes.Custom) DrawVerticalAxis(g, layout, a);
            DrawBottomAxis(g, layout);
            g.DrawRectangle(Pens.Gray, rect);

            var clip = g.Clip;
            g.SetClip(rect);
            foreach (Series s in Series)
            {
                if (s.Visible) s.Draw(g, layout);
            }
            g.Clip = clip;
            foreach (Tool t in Tools) t.Draw(g, layout);
            Legend.Draw(g, this, layout);
        }

        private void DrawVerticalAxis(System.Drawing.Graphics g, ChartLayout layout, Axis axis)
        {
            if (!axis.Visible) return;
            var range = layout.RangeOf(axis);
            var labels = LabelsOf(axis, range, layout.Rect.Height / 30);
            var format = new StringFormat { Alignment = StringAlignment.Far, LineAlignment = StringAlignment.Center };
            foreach (var l in labels)
            {
                int y = layout.YPixel(axis, l.Value);
                if (axis.Grid.Draws)
                {
                    using (var p = new Pen(axis.Grid.Color, axis.Grid.Width)) g.DrawLine(p, layout.Rect.Left, y, layout.Rect.Right, y);
                }
                if (axis.Labels.Style != AxisLabelStyle.None)
                {
                    g.DrawString(l.Text, axis.Labels.Font, Brushes.Black, new RectangleF(0, y - 10, layout.Rect.Left - 3, 20), format);
                }
            }
        }

        private void DrawBottomAxis(System.Drawing.Graphics g, ChartLayout layout)
        {
            var axis = Axes.Bottom;
            if (!axis.Visible) return;
            var range = layout.RangeOf(axis);
            var labels = LabelsOf(axis, range, layout.Rect.Width / 80);
            var format = new StringFormat { Alignment = StringAlignment.Center };
            Series first = Series.Count > 0 ? Series[0] : null;
            foreach (var l in labels)
            {
                int x = layout.XPixel(l.Value);
                if (axis.Grid.Draws)
                {
                    using (var p = new Pen(axis.Grid.Color, axis.Grid.Width)) g.DrawLine(p, x, layout.Rect.Top, x, layout.Rect.Bottom);
                }
                if (axis.Labels.Style == AxisLabelStyle.None) continue;
                var text = l.Text;
                if (axis.Labels.Items.Count == 0 && first != null)
                {
                    // Automatic labels show the first series' point label at that X, when it has one.
                    int i = (int)Math.Round(l.Value) - (first.Count > 0 ? (int)first.XValues[0] : 0);
                    if (i >= 0 && i < first.Count && !string.IsNullOrEmpty(first.Labels[i])) text = first.Labels[i];
                }
                g.DrawString(text, axis.Labels.Font, Brushes.Black, new RectangleF(x - 60, layout.Rect.Bottom + 3, 120, 20), format);
            }
        }

        /// <summary>The axis' fixed label items, or evenly spaced values when it has none.</summary>
        private static List<AxisLabelItem> LabelsOf(Axis axis, double[] range, int maxCount)
        {
            var result = new List<AxisLabelItem>();
            if (axis.Labels.Items.Count > 0)
            {
                foreach (AxisLabelItem item in axis.Labels.Items)
                {
                    if (item.Value >= range[0] && item.Value <= range[1]) result.Add(item);
                }
                return result;
            }
            // With the Text label style and no fixed items, this stub returns no labels, so that
            // axis shows none; TeeChart's Text style shows the series' point labels there.
            if (axis.Labels.Style == AxisLabelStyle.Text) return result;
            double span = range[1] - range[0];
            double step = axis.Increment > 0 ? axis.Increment : NiceStep(span / Math.Max(1, Math.Min(maxCount, 10)));
            if (step <= 0 || span / step > 200) step = span / 10;
            for (double v = Math.Ceiling(range[0] / step) * step; v <= range[1] + step / 1000; v += step)
            {
                result.Add(new AxisLabelItem(v, v.ToString("0.###", CultureInfo.CurrentCulture)));
            }
            return result;
        }

        private static double NiceStep(double raw)
        {
            if (raw <= 0) return 1;
            double magnitude = Math.Pow(10, Math.Floor(Math.Log10(raw)));
            double f = raw / magnitude;
            return (f <= 1 ? 1 : f <= 2 ? 2 : f <= 5 ? 5 : 10) * magnitude;
        }
    }

    /// <summary>Where the chart's parts lie in a rectangle and how values map to pixels there.</summary>
    internal class ChartLayout
    {
        private readonly Chart chart;
        private readonly Dictionary<Axis, double[]> ranges = new Dictionary<Axis, double[]>();

        public ChartLayout(Chart chart, Rectangle bounds)
        {
            this.chart = chart;
            Bounds = bounds;
            int top = string.IsNullOrEmpty(chart.Header.Text) || !chart.Header.Visible ? 10 : 24;
            // The left and bottom margins are fixed at 50 and 24 pixels whatever the axis labels
            // need, and the top at 10 or 24 by whether a header shows; TeeChart sizes its chart
            // margins from the labels, title and legend it actually draws.
            Rect = Rectangle.FromLTRB(bounds.Left + 50, bounds.Top + top, bounds.Right - 15 - chart.Legend.Width(chart), bounds.Bottom - 24);
        }

        public Rectangle Bounds { get; private set; }
        /// <summary>The rectangle inside the axes.</summary>
        public Rectangle Rect { get; private set; }

        /// <summary>Minimum and maximum of an axis: its own when not automatic, else those of the values drawn on it.</summary>
        public double[] RangeOf(Axis axis)
        {
            double[] r;
            if (ranges.TryGetValue(axis, out r)) return r;
            double min = axis.Minimum, max = axis.Maximum;
            if (axis.Automatic)
            {
                double? lo = null, hi = null;
                foreach (Series s in chart.Series)
                {
                    if (axis.Horizontal ? axis != chart.Axes.Bottom : s.GetVertAxis() != axis) continue;
                    var values = axis.Horizontal ? s.XValues : s.YValues;
                    for (int i = 0; i < s.Count; i++)
                    {
                        if (s.IsNull(i)) continue;
                        if (!lo.HasValue || values[i] < lo) lo = values[i];
                        if (!hi.HasValue || values[i] > hi) hi = values[i];
                    }
                }
                min = lo ?? 0;
                max = hi ?? 1;
            }
            if (max <= min) max = min + 1;
            r = new[] { min, max };
            ranges[axis] = r;
            return r;
        }

        public int XPixel(double value)
        {
            var axis = chart.Axes.Bottom;
            var r = RangeOf(axis);
            double left = Rect.Left + Rect.Width * axis.StartPosition / 100 + axis.MinimumOffset;
            double right = Rect.Left + Rect.Width * axis.EndPosition / 100 - axis.MaximumOffset;
            return Clamp(left + (value - r[0]) / (r[1] - r[0]) * (right - left));
        }

        public double XValueAt(int pixel)
        {
            var axis = chart.Axes.Bottom;
            var r = RangeOf(axis);
            double left = Rect.Left + Rect.Width * axis.StartPosition / 100 + axis.MinimumOffset;
            double right = Rect.Left + Rect.Width * axis.EndPosition / 100 - axis.MaximumOffset;
            return right <= left ? r[0] : r[0] + (pixel - left) / (right - left) * (r[1] - r[0]);
        }

        public int YPixel(Axis axis, double value)
        {
            var r = RangeOf(axis);
            double top = Rect.Top + Rect.Height * axis.StartPosition / 100 + axis.MaximumOffset;
            double bottom = Rect.Top + Rect.Height * axis.EndPosition / 100 - axis.MinimumOffset;
            return Clamp(bottom - (value - r[0]) / (r[1] - r[0]) * (bottom - top));
        }

        public Point PointOf(Series series, int index)
        {
            return new Point(XPixel(series.XValues[index]), YPixel(series.GetVertAxis(), series.YValues[index]));
        }

        /// <summary>The pixel row bars and areas start from: zero when on the axis, else its minimum.</summary>
        public int BaseLineOf(Series series)
        {
            var axis = series.GetVertAxis();
            var r = RangeOf(axis);
            return YPixel(axis, r[0] <= 0 && r[1] >= 0 ? 0 : r[0]);
        }

        private static int Clamp(double v)
        {
            return (int)Math.Max(-100000, Math.Min(100000, Math.Round(v)));
        }
    }
}
