// Stand-in for Steema.TeeChart.Tools (TeeChart chart control): the cursor tool, a vertical line the user drags along the bottom axis.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

namespace Steema.TeeChart.Tools
{
    /// <summary>Something the chart draws over its series and that may take the mouse.</summary>
    public abstract class Tool
    {
        protected Tool()
        {
            Active = true;
        }

        public bool Active { get; set; }
        public Chart Chart { get; internal set; }

        internal virtual void Draw(System.Drawing.Graphics g, ChartLayout layout) { }
        internal virtual void MouseDown(MouseEventArgs e) { }
        internal virtual void MouseMove(MouseEventArgs e) { }
        internal virtual void MouseUp(MouseEventArgs e) { }
    }

    /// <summary>The tools of a chart.</summary>
    public class ToolsCollection : IEnumerable
    {
        private readonly Chart chart;
        private readonly List<Tool> items = new List<Tool>();

        internal ToolsCollection(Chart chart)
        {
            this.chart = chart;
        }

        public int Count
        {
            get { return items.Count; }
        }

        public Tool this[int index]
        {
            get { return items[index]; }
        }

        public Tool Add(Tool tool)
        {
            tool.Chart = chart;
            items.Add(tool);
            return tool;
        }

        public void Remove(Tool tool)
        {
            items.Remove(tool);
        }

        public void Clear()
        {
            items.Clear();
        }

        public IEnumerator GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public class CursorChangeEventArgs : EventArgs
    {
        public CursorChangeEventArgs(double xValue, double yValue)
        {
            XValue = xValue;
            YValue = yValue;
        }

        public double XValue { get; private set; }
        public double YValue { get; private set; }
    }

    public delegate void CursorChangeEventHandler(object sender, CursorChangeEventArgs e);

    /// <summary>
    /// A vertical cursor at XValue on the bottom axis. Dragging it with the mouse moves it (onto the
    /// nearest point of Series, when one is set) and raises Change; setting XValue raises nothing.
    /// </summary>
    public class CursorTool : Tool
    {
        private bool dragging;

        public CursorTool()
        {
            Pen = new ChartPen(Color.Red);
            UseChartRect = true;
        }

        public CursorTool(Chart chart) : this()
        {
            if (chart != null) chart.Tools.Add(this);
        }

        public event CursorChangeEventHandler Change;

        public ChartPen Pen { get; private set; }
        public Series Series { get; set; }
        public bool UseChartRect { get; set; }
        public double XValue { get; set; }
        public double YValue { get; set; }

        /// <summary>
        /// This stub's cursor only ever draws and drags a vertical line at XValue; TeeChart's
        /// cursor tool also has horizontal and crossed styles, chosen through a Style property that
        /// this stub lacks.
        /// </summary>
        internal override void Draw(System.Drawing.Graphics g, ChartLayout layout)
        {
            if (!Active || !Pen.Draws) return;
            int x = layout.XPixel(XValue);
            if (x < layout.Rect.Left || x > layout.Rect.Right) return;
            var bounds = UseChartRect ? layout.Rect : layout.Bounds;
            using (var p = new Pen(Pen.Color, Pen.Width)) g.DrawLine(p, x, bounds.Top, x, bounds.Bottom);
        }

        internal override void MouseDown(MouseEventArgs e)
        {
            if (!Active || e.Button != MouseButtons.Left) return;
            if (!Chart.CreateLayout().Rect.Contains(e.Location)) return;
            dragging = true;
            MoveTo(e.X);
        }

        internal override void MouseMove(MouseEventArgs e)
        {
            if (dragging) MoveTo(e.X);
        }

        internal override void MouseUp(MouseEventArgs e)
        {
            dragging = false;
        }

        private void MoveTo(int pixel)
        {
            var layout = Chart.CreateLayout();
            double x = layout.XValueAt(pixel);
            double y = YValue;
            if (Series != null && Series.Count > 0)
            {
                int best = 0;
                for (int i = 1; i < Series.Count; i++)
                {
                    if (Math.Abs(Series.XValues[i] - x) < Math.Abs(Series.XValues[best] - x)) best = i;
                }
                x = Series.XValues[best];
                y = Series.YValues[best];
            }
            if (x == XValue) return;
            XValue = x;
            YValue = y;
            Chart.Invalidate();
            var h = Change;
            if (h != null) h(this, new CursorChangeEventArgs(x, y));
        }
    }
}
