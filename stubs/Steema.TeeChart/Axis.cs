// Stand-in for Steema.TeeChart axes (TeeChart chart control): range, position, grid and label items of an axis.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using Steema.TeeChart.Drawing;

namespace Steema.TeeChart
{
    public enum AxisLabelStyle
    {
        Auto,
        None,
        Value,
        Text,
    }

    /// <summary>A fixed label at a value of the axis.</summary>
    public class AxisLabelItem : TextShape
    {
        public AxisLabelItem(double value, string text)
        {
            Value = value;
            Text = text ?? string.Empty;
        }

        public double Value { get; set; }
    }

    /// <summary>The fixed labels of an axis.</summary>
    public class AxisLabelsItems : IEnumerable
    {
        private readonly List<AxisLabelItem> items = new List<AxisLabelItem>();

        public int Count
        {
            get { return items.Count; }
        }

        public AxisLabelItem this[int index]
        {
            get { return items[index]; }
        }

        public AxisLabelItem Add(double value, string text)
        {
            var item = new AxisLabelItem(value, text);
            items.Add(item);
            return item;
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

    /// <summary>How an axis labels itself.</summary>
    public class AxisLabels : TextShape
    {
        public AxisLabels()
        {
            Style = AxisLabelStyle.Auto;
            DateTimeFormat = string.Empty;
            Items = new AxisLabelsItems();
        }

        public AxisLabelStyle Style { get; set; }
        public string DateTimeFormat { get; set; }
        public AxisLabelsItems Items { get; private set; }
    }

    /// <summary>One axis: its range (automatic or fixed), its place in percent of the chart and its labels.</summary>
    public class Axis
    {
        public Axis() : this(false, false) { }

        public Axis(bool horizontal, bool otherSide)
        {
            Horizontal = horizontal;
            OtherSide = otherSide;
            Automatic = true;
            Maximum = 100;
            StartPosition = 0;
            EndPosition = 100;
            Visible = true;
            Grid = new ChartPen(Color.LightGray);
            Labels = new AxisLabels();
        }

        private double minimum, maximum;

        /// <summary>The chart whose axis this is (none for a custom axis), repainted when the range changes.</summary>
        internal Chart Chart { get; set; }

        public bool Automatic { get; set; }
        public double Minimum
        {
            get { return minimum; }
            set { minimum = value; if (Chart != null) Chart.Invalidate(); }
        }
        public double Maximum
        {
            get { return maximum; }
            set { maximum = value; if (Chart != null) Chart.Invalidate(); }
        }
        /// <summary>Pixels left free below the minimum.</summary>
        public int MinimumOffset { get; set; }
        /// <summary>Pixels left free above the maximum.</summary>
        public int MaximumOffset { get; set; }
        /// <summary>Start of the axis, in percent of the chart's length along it.</summary>
        public double StartPosition { get; set; }
        /// <summary>End of the axis, in percent of the chart's length along it.</summary>
        public double EndPosition { get; set; }
        /// <summary>Step between automatic labels; 0 lets the chart choose.</summary>
        public double Increment { get; set; }
        public bool Horizontal { get; set; }
        public bool OtherSide { get; set; }
        public bool Visible { get; set; }
        public ChartPen Grid { get; private set; }
        public AxisLabels Labels { get; private set; }
    }

    /// <summary>The axes a vertical series can use in place of the left one.</summary>
    public class CustomAxes : IEnumerable
    {
        private readonly List<Axis> items = new List<Axis>();

        public int Count
        {
            get { return items.Count; }
        }

        public Axis this[int index]
        {
            get { return items[index]; }
        }

        public int Add(Axis axis)
        {
            items.Add(axis);
            return items.Count - 1;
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

    /// <summary>The chart's four standard axes and its custom ones.</summary>
    public class Axes
    {
        public Axes(Chart chart)
        {
            Left = new Axis(false, false) { Chart = chart };
            Right = new Axis(false, true) { Chart = chart };
            Bottom = new Axis(true, false) { Chart = chart };
            Top = new Axis(true, true) { Chart = chart };
            Custom = new CustomAxes();
        }

        public Axis Left { get; private set; }
        public Axis Right { get; private set; }
        public Axis Bottom { get; private set; }
        public Axis Top { get; private set; }
        public CustomAxes Custom { get; private set; }
    }
}
