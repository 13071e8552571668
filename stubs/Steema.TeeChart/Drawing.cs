// Stand-in for Steema.TeeChart.Drawing (TeeChart chart control): pens, brushes and text shapes the chart draws with.
using System.Drawing;

namespace Steema.TeeChart.Drawing
{
    /// <summary>A line colour, width and visibility.</summary>
    public class ChartPen
    {
        public ChartPen() : this(Color.Black) { }

        public ChartPen(Color color)
        {
            Color = color;
            Width = 1;
            Visible = true;
        }

        public Color Color { get; set; }
        public int Width { get; set; }
        public bool Visible { get; set; }

        /// <summary>False when nothing is to be drawn.</summary>
        internal bool Draws
        {
            get { return Visible && Color.A != 0 && Width > 0; }
        }
    }

    /// <summary>A fill colour and visibility.</summary>
    public class ChartBrush
    {
        public ChartBrush() : this(Color.White) { }

        public ChartBrush(Color color)
        {
            Color = color;
            Visible = true;
        }

        public Color Color { get; set; }
        public bool Visible { get; set; }
    }

    /// <summary>A piece of text the chart draws.</summary>
    public class TextShape
    {
        public TextShape()
        {
            Text = string.Empty;
            Font = SystemFonts.DefaultFont;
            Visible = true;
        }

        public string Text { get; set; }
        public Font Font { get; set; }
        public bool Visible { get; set; }
    }
}
