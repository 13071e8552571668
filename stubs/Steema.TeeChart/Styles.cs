// Stand-in for Steema.TeeChart.Styles (TeeChart chart control): series that hold points (X, Y, label, null) and draw themselves as lines, bars or areas.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using Steema.TeeChart.Drawing;

namespace Steema.TeeChart.Styles
{
    public enum TreatNullsStyle
    {
        Ignore,
        Skip,
        DoNotPaint,
    }

    /// <summary>The X or Y values of a series' points.</summary>
    public class ValueList : IEnumerable
    {
        internal readonly List<double> Items = new List<double>();

        public int Count
        {
            get { return Items.Count; }
        }

        public double this[int index]
        {
            get { return Items[index]; }
            set { Items[index] = value; }
        }

        public IEnumerator GetEnumerator()
        {
            return Items.GetEnumerator();
        }
    }

    /// <summary>The label texts of a series' points.</summary>
    public class StringList : IEnumerable
    {
        internal readonly List<string> Items = new List<string>();

        public int Count
        {
            get { return Items.Count; }
        }

        public string this[int index]
        {
            get { return Items[index]; }
            set { Items[index] = value; }
        }

        public IEnumerator GetEnumerator()
        {
            return Items.GetEnumerator();
        }
    }

    /// <summary>One point of a series, read and written through to the series' lists.</summary>
    public class SeriesXYPoint
    {
        private readonly Series series;
        private readonly int index;

        internal SeriesXYPoint(Series series, int index)
        {
            this.series = series;
            this.index = index;
        }

        /// <summary>
        /// Only X can be read or set through a point in this stub; TeeChart's SeriesXYPoint also
        /// gives the point's Y value and its label.
        /// </summary>
        public double X
        {
            get { return series.XValues[index]; }
            set { series.XValues[index] = value; }
        }
    }

    /// <summary>
    /// A series of points. A point added without X takes the next index as X; a null value or a
    /// transparent colour makes a null point.
    /// </summary>
    public abstract class Series
    {
        private static readonly Color[] Palette =
        {
            Color.Red, Color.Green, Color.Blue, Color.Orange, Color.Purple, Color.Teal,
            Color.Brown, Color.Magenta, Color.Olive, Color.Navy, Color.DarkCyan, Color.Gray,
        };

        private readonly List<bool> nulls = new List<bool>();
        private readonly List<Color> colors = new List<Color>();
        private int updating;
        private Color color = Color.Empty;

        protected Series()
        {
            XValues = new ValueList();
            YValues = new ValueList();
            Labels = new StringList();
            Title = string.Empty;
            Visible = true;
        }

        /// <summary>The chart the series was added to.</summary>
        public Chart Chart { get; internal set; }

        public string Title { get; set; }
        public bool Visible { get; set; }
        public ValueList XValues { get; private set; }
        public ValueList YValues { get; private set; }
        public StringList Labels { get; private set; }
        /// <summary>The vertical axis the series uses in place of the left one.</summary>
        public Axis CustomVertAxis { get; set; }

        public virtual Color Color
        {
            get { return color; }
            set { color = value; }
        }

        public int Count
        {
            get { return YValues.Count; }
        }

        public SeriesXYPoint this[int index]
        {
            get
            {
                if (index < 0 || index >= Count) throw new ArgumentOutOfRangeException("index");
                return new SeriesXYPoint(this, index);
            }
        }

        /// <summary>Gives the series the next palette colour when it has none.</summary>
        internal void AssignColor(int index)
        {
            if (Color.IsEmpty) Color = Palette[index % Palette.Length];
        }

        public int Add(double? y)
        {
            return Add(y, string.Empty, Color.Empty);
        }

        public int Add(double? y, Color color)
        {
            return Add(y, string.Empty, color);
        }

        public int Add(double? y, string label)
        {
            return Add(y, label, Color.Empty);
        }

        public int Add(double? y, string label, Color color)
        {
            return Add(Count, y, label, color);
        }

        public int Add(double x, double? y, string label, Color color)
        {
            XValues.Items.Add(x);
            YValues.Items.Add(y.HasValue ? y.Value : 0);
            Labels.Items.Add(label ?? string.Empty);
            nulls.Add(!y.HasValue || color == Color.Transparent);
            colors.Add(color);
            Changed();
            return Count - 1;
        }

        /// <summary>Adds one point for each value, labelled with the matching item of labels (dates as text).</summary>
        public void Add(Array values, Array labels)
        {
            try
            {
                BeginUpdate();
                for (int i = 0; i < values.Length; i++)
                {
                    double? y = ToDouble(values.GetValue(i));
                    var label = labels != null && i < labels.Length ? LabelOf(labels.GetValue(i)) : string.Empty;
                    Add(y, label);
                }
            }
            finally
            {
                EndUpdate();
            }
        }

        private static double? ToDouble(object value)
        {
            if (value == null || value is DBNull) return null;
            var text = value as string;
            if (text == null) return Convert.ToDouble(value, CultureInfo.CurrentCulture);
            double d;
            return double.TryParse(text, out d) ? d : (double?)null;
        }

        private string LabelOf(object value)
        {
            if (value is DateTime)
            {
                var format = Chart == null ? string.Empty : Chart.Axes.Bottom.Labels.DateTimeFormat;
                return string.IsNullOrEmpty(format) ? ((DateTime)value).ToString() : ((DateTime)value).ToString(format);
            }
            return Convert.ToString(value);
        }

        public bool IsNull(int index)
        {
            return nulls[index];
        }

        /// <summary>The largest Y value of the non-null points, 0 when there are none.</summary>
        public double MaxYValue()
        {
            double? max = null;
            for (int i = 0; i < Count; i++)
            {
                if (!nulls[i] && (!max.HasValue || YValues[i] > max.Value)) max = YValues[i];
            }
            return max ?? 0;
        }

        public void Delete(int index)
        {
            XValues.Items.RemoveAt(index);
            YValues.Items.RemoveAt(index);
            Labels.Items.RemoveAt(index);
            nulls.RemoveAt(index);
            colors.RemoveAt(index);
            Changed();
        }

        public void Clear()
        {
            XValues.Items.Clear();
            YValues.Items.Clear();
            Labels.Items.Clear();
            nulls.Clear();
            colors.Clear();
            Changed();
        }

        public void BeginUpdate()
        {
            updating++;
        }

        public void EndUpdate()
        {
            if (updating > 0) updating--;
            Changed();
        }

        /// <summary>The vertical axis the series is drawn on.</summary>
        public Axis GetVertAxis()
        {
            return CustomVertAxis ?? (Chart == null ? null : Chart.Axes.Left);
        }

        /// <summary>The index of the point drawn under the given pixel, -1 when none is.</summary>
        public int Clicked(Point p)
        {
            return Clicked(p.X, p.Y);
        }

        public int Clicked(int x, int y)
        {
            if (Chart == null || !Visible) return -1;
            const int Tolerance = 4;
            var layout = Chart.CreateLayout();
            int best = -1;
            int bestDistance = int.MaxValue;
            for (int i = 0; i < Count; i++)
            {
                if (nulls[i]) continue;
                var pt = layout.PointOf(this, i);
                var hit = HitBox(layout, pt);
                hit.Inflate(Tolerance, Tolerance);
                if (!hit.Contains(x, y)) continue;
                int d = Math.Abs(pt.X - x) + Math.Abs(pt.Y - y);
                if (d < bestDistance)
                {
                    best = i;
                    bestDistance = d;
                }
            }
            return best;
        }

        /// <summary>The area a point covers on screen, around its pixel.</summary>
        internal virtual Rectangle HitBox(ChartLayout layout, Point pt)
        {
            return new Rectangle(pt.X, pt.Y, 0, 0);
        }

        /// <summary>The colour point index is drawn in.</summary>
        protected Color PointColor(int index, Color seriesColor)
        {
            var c = colors[index];
            return c.IsEmpty ? seriesColor : c;
        }

        private void Changed()
        {
            if (updating == 0 && Chart != null) Chart.Invalidate();
        }

        /// <summary>Draws the series' points with the chart's axes.</summary>
        internal abstract void Draw(System.Drawing.Graphics g, ChartLayout layout);

        /// <summary>Runs of consecutive points that are drawn, split at nulls unless nulls are ignored.</summary>
        internal IEnumerable<List<Point>> Runs(ChartLayout layout, TreatNullsStyle treatNulls)
        {
            var run = new List<Point>();
            for (int i = 0; i < Count; i++)
            {
                if (nulls[i])
                {
                    if (treatNulls == TreatNullsStyle.DoNotPaint && run.Count > 0)
                    {
                        yield return run;
                        run = new List<Point>();
                    }
                    if (treatNulls != TreatNullsStyle.Ignore) continue;
                }
                run.Add(layout.PointOf(this, i));
            }
            if (run.Count > 0) yield return run;
        }
    }

    /// <summary>A line through the points.</summary>
    public class FastLine : Series
    {
        public FastLine() : base()
        {
            LinePen = new ChartPen(Color.Empty);
            DrawAllPoints = true;
            TreatNulls = TreatNullsStyle.Skip;
        }

        public FastLine(Chart chart) : this()
        {
            if (chart != null) chart.Series.Add(this);
        }

        public ChartPen LinePen { get; private set; }
        /// <summary>
        /// DrawAllPoints is stored but never read here, so every point is drawn; in TeeChart,
        /// setting it to false lets the line skip points that fall on the same pixel column.
        /// </summary>
        public bool DrawAllPoints { get; set; }
        public TreatNullsStyle TreatNulls { get; set; }

        public override Color Color
        {
            get { return base.Color; }
            set
            {
                base.Color = value;
                LinePen.Color = value;
            }
        }

        internal override void Draw(System.Drawing.Graphics g, ChartLayout layout)
        {
            if (!LinePen.Draws) return;
            using (var pen = new Pen(LinePen.Color, LinePen.Width))
            {
                foreach (var run in Runs(layout, TreatNulls))
                {
                    if (run.Count == 1) g.DrawLine(pen, run[0], new Point(run[0].X + 1, run[0].Y));
                    else g.DrawLines(pen, run.ToArray());
                }
            }
        }
    }

    /// <summary>A vertical bar from zero (or the axis minimum) to each point.</summary>
    public class Bar : Series
    {
        public Bar() : base()
        {
            Brush = new ChartBrush(Color.Empty);
            Pen = new ChartPen(Color.Black);
        }

        public Bar(Chart chart) : this()
        {
            if (chart != null) chart.Series.Add(this);
        }

        public ChartBrush Brush { get; private set; }
        public ChartPen Pen { get; private set; }

        public override Color Color
        {
            get { return base.Color; }
            set
            {
                base.Color = value;
                Brush.Color = value;
            }
        }

        internal override Rectangle HitBox(ChartLayout layout, Point pt)
        {
            int w = Math.Max(2, layout.Rect.Width / Math.Max(Count, 1) * 2 / 3);
            int baseY = layout.BaseLineOf(this);
            return Rectangle.FromLTRB(pt.X - w / 2, Math.Min(pt.Y, baseY), pt.X + w / 2, Math.Max(pt.Y, baseY));
        }

        /// <summary>
        /// Each bar is centred on its point's X, so bars of several Bar series at the same X are
        /// drawn on top of one another; TeeChart's bar series by default stand side by side there.
        /// </summary>
        internal override void Draw(System.Drawing.Graphics g, ChartLayout layout)
        {
            for (int i = 0; i < Count; i++)
            {
                if (IsNull(i)) continue;
                var box = HitBox(layout, layout.PointOf(this, i));
                using (var b = new SolidBrush(PointColor(i, Brush.Color)))
                {
                    g.FillRectangle(b, box);
                }
                if (Pen.Draws)
                {
                    using (var p = new Pen(Pen.Color, Pen.Width)) g.DrawRectangle(p, box);
                }
            }
        }
    }

    /// <summary>The area between the line through the points and the axis minimum.</summary>
    public class Area : Series
    {
        public Area() : base()
        {
            Brush = new ChartBrush(Color.Empty);
            AreaBrush = new ChartBrush(Color.Empty);
            AreaLines = new ChartPen(Color.Empty);
            LinePen = new ChartPen(Color.Black);
            TreatNulls = TreatNullsStyle.Skip;
        }

        public Area(Chart chart) : this()
        {
            if (chart != null) chart.Series.Add(this);
        }

        public ChartBrush Brush { get; private set; }
        public ChartBrush AreaBrush { get; private set; }
        public ChartPen AreaLines { get; private set; }
        public ChartPen LinePen { get; private set; }
        public TreatNullsStyle TreatNulls { get; set; }

        public override Color Color
        {
            get { return base.Color; }
            set
            {
                base.Color = value;
                Brush.Color = value;
                AreaBrush.Color = value;
                AreaLines.Color = value;
            }
        }

        internal override void Draw(System.Drawing.Graphics g, ChartLayout layout)
        {
            int baseY = layout.BaseLineOf(this);
            foreach (var run in Runs(layout, TreatNulls))
            {
                var poly = new List<Point>(run);
                poly.Add(new Point(run[run.Count - 1].X, baseY));
                poly.Add(new Point(run[0].X, baseY));
                if (AreaBrush.Visible && AreaBrush.Color.A != 0)
                {
                    using (var b = new SolidBrush(AreaBrush.Color)) g.FillPolygon(b, poly.ToArray());
                }
                if (run.Count > 1 && LinePen.Draws)
                {
                    using (var p = new Pen(LinePen.Color, LinePen.Width)) g.DrawLines(p, run.ToArray());
                }
            }
        }
    }
}
