// Stand-in for GrapeCity.Win.ElTabelleSheet.Editors: the cell editors; each formats and draws the value the code gave its cell.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace GrapeCity.Win.ElTabelleSheet.Editors
{
    public enum Visibility { WithFocus }

    /// <summary>Base of every cell editor: shows the value as text. Subclasses (also the project's own) override Draw.</summary>
    public class GridEditor : ICloneable
    {
        public virtual object Clone() { return MemberwiseClone(); }

        /// <summary>The text the cell shows for a value.</summary>
        internal virtual string FormatValue(object value)
        {
            return Convert.ToString(value, CultureInfo.CurrentCulture) ?? string.Empty;
        }

        public virtual void Draw(Graphics g, Rectangle rectangle, Color backColor, Color foreColor, Font font, TextEffect textEffect,
                                 AlignHorizontal alignHorizontal, AlignVertical alignVertical, bool enabled, bool printBlackWhite, object value)
        {
            using (var back = new SolidBrush(backColor)) g.FillRectangle(back, rectangle);
            DrawText(g, rectangle, FormatValue(value), foreColor, font, alignHorizontal, value is ValueType && !(value is bool));
        }

        internal static void DrawText(Graphics g, Rectangle r, string text, Color color, Font font, AlignHorizontal align, bool rightByDefault)
        {
            if (string.IsNullOrEmpty(text)) return;
            using (var format = new StringFormat())
            using (var brush = new SolidBrush(color))
            {
                format.LineAlignment = StringAlignment.Center;
                format.Alignment = align == AlignHorizontal.Center ? StringAlignment.Center
                    : align == AlignHorizontal.Right || (align == AlignHorizontal.Inherit && rightByDefault) ? StringAlignment.Far
                    : StringAlignment.Near;
                format.Trimming = StringTrimming.EllipsisCharacter;
                var inner = Rectangle.Inflate(r, -2, 0);
                g.DrawString(text, font, brush, inner, format);
            }
        }
    }

    public class CheckBoxEditor : GridEditor
    {
        public CheckBoxEditor() { Text = string.Empty; }

        /// <summary>The caption beside the box.</summary>
        public string Text { get; set; }
        public bool ThreeState { get; set; }

        internal override string FormatValue(object value) { return Text; }

        /// <summary>The next value of a click: False/True for a Boolean cell, else 0/1 (and 2, Mixed, when ThreeState).</summary>
        internal object Toggle(object value)
        {
            if (value is bool) return !(bool)value;
            int current = value == null ? 0 : Convert.ToInt32(value, CultureInfo.InvariantCulture);
            return ThreeState ? (current + 1) % 3 : (current == 1 ? 0 : 1);
        }

        public override void Draw(Graphics g, Rectangle rectangle, Color backColor, Color foreColor, Font font, TextEffect textEffect,
                                  AlignHorizontal alignHorizontal, AlignVertical alignVertical, bool enabled, bool printBlackWhite, object value)
        {
            using (var back = new SolidBrush(backColor)) g.FillRectangle(back, rectangle);
            int size = Math.Min(13, rectangle.Height - 2);
            int x = string.IsNullOrEmpty(Text) && alignHorizontal == AlignHorizontal.Center
                ? rectangle.X + (rectangle.Width - size) / 2 : rectangle.X + 3;
            var box = new Rectangle(x, rectangle.Y + (rectangle.Height - size) / 2, size, size);
            int state = value == null ? 0 : value is bool ? ((bool)value ? 1 : 0) : Convert.ToInt32(value, CultureInfo.InvariantCulture);
            ControlPaint.DrawCheckBox(g, box, (state == 1 ? ButtonState.Checked : state == 2 ? ButtonState.Checked | ButtonState.Flat : ButtonState.Normal)
                                              | (enabled ? 0 : ButtonState.Inactive));
            var rest = new Rectangle(box.Right + 2, rectangle.Y, Math.Max(0, rectangle.Right - box.Right - 2), rectangle.Height);
            DrawText(g, rest, Text, foreColor, font, AlignHorizontal.Left, false);
        }
    }

    public class ComboItem
    {
        public object Content { get; set; }
        public string Description { get; set; }
        public object Value { get; set; }
    }

    /// <summary>A drop-down list. With ValueAsIndex the cell value is the item index, else the item's Value.</summary>
    public class SuperiorComboEditor : GridEditor
    {
        public SuperiorComboEditor() { Items = new List<ComboItem>(); ValueAsIndex = true; }

        public List<ComboItem> Items { get; private set; }
        public bool Editable { get; set; }
        public bool ValueAsIndex { get; set; }
        public Visibility ShowDropDown { get; set; }

        public override object Clone()
        {
            var copy = (SuperiorComboEditor)base.Clone();
            copy.Items = new List<ComboItem>(Items);
            return copy;
        }

        internal int IndexOf(object value)
        {
            if (value == null) return -1;
            if (ValueAsIndex)
            {
                int i;
                return int.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), out i) && i >= 0 && i < Items.Count ? i : -1;
            }
            return Items.FindIndex(item => Equals(item.Value, value)
                || string.Equals(Convert.ToString(item.Value, CultureInfo.InvariantCulture), Convert.ToString(value, CultureInfo.InvariantCulture)));
        }

        internal object ValueOf(int index) { return ValueAsIndex ? (object)index : Items[index].Value; }

        internal override string FormatValue(object value)
        {
            int i = IndexOf(value);
            return i < 0 ? base.FormatValue(value) : Convert.ToString(Items[i].Content, CultureInfo.CurrentCulture);
        }
    }

    /// <summary>Radio buttons side by side; the cell value is the index of the chosen one (Nothing for none).</summary>
    public class RadioGroupEditor : GridEditor
    {
        public RadioGroupEditor() { Items = new List<object>(); }

        public List<object> Items { get; private set; }

        public override object Clone()
        {
            var copy = (RadioGroupEditor)base.Clone();
            copy.Items = new List<object>(Items);
            return copy;
        }

        internal override string FormatValue(object value)
        {
            if (value == null) return string.Empty;
            int i = Convert.ToInt32(value, CultureInfo.InvariantCulture);
            return i >= 0 && i < Items.Count ? Convert.ToString(Items[i], CultureInfo.CurrentCulture) : string.Empty;
        }

        /// <summary>The index of the button under x in a cell of the given bounds.</summary>
        internal int HitIndex(Rectangle bounds, int x)
        {
            int count = Math.Max(1, Items.Count);
            return Math.Min(count - 1, Math.Max(0, (x - bounds.X) * count / Math.Max(1, bounds.Width)));
        }

        public override void Draw(Graphics g, Rectangle rectangle, Color backColor, Color foreColor, Font font, TextEffect textEffect,
                                  AlignHorizontal alignHorizontal, AlignVertical alignVertical, bool enabled, bool printBlackWhite, object value)
        {
            using (var back = new SolidBrush(backColor)) g.FillRectangle(back, rectangle);
            int count = Math.Max(1, Items.Count);
            int selected = value == null ? -1 : Convert.ToInt32(value, CultureInfo.InvariantCulture);
            int width = rectangle.Width / count;
            for (int i = 0; i < count; i++)
            {
                int size = Math.Min(13, rectangle.Height - 2);
                var part = new Rectangle(rectangle.X + i * width, rectangle.Y, width, rectangle.Height);
                var box = new Rectangle(part.X + 3, part.Y + (part.Height - size) / 2, size, size);
                ControlPaint.DrawRadioButton(g, box, (i == selected ? ButtonState.Checked : ButtonState.Normal) | (enabled ? 0 : ButtonState.Inactive));
                string caption = i < Items.Count ? Convert.ToString(Items[i], CultureInfo.CurrentCulture) : string.Empty;
                DrawText(g, new Rectangle(box.Right + 2, part.Y, Math.Max(0, part.Right - box.Right - 2), part.Height), caption, foreColor, font, AlignHorizontal.Left, false);
            }
        }
    }

    /// <summary>A fixed text that cannot be edited.</summary>
    public class LabelEditor : GridEditor
    {
        public LabelEditor() { Text = string.Empty; }

        public string Text { get; set; }

        internal override string FormatValue(object value)
        {
            return string.IsNullOrEmpty(Text) ? base.FormatValue(value) : Text;
        }
    }

    /// <summary>A push button: a click (or Space) on the cell raises CellNotify with NotifyClick.</summary>
    public class ButtonEditor : GridEditor
    {
        /// <summary>The caption on the button (from the layout).</summary>
        internal string Text { get; set; }

        internal override string FormatValue(object value) { return Text; }

        public override void Draw(Graphics g, Rectangle rectangle, Color backColor, Color foreColor, Font font, TextEffect textEffect,
                                  AlignHorizontal alignHorizontal, AlignVertical alignVertical, bool enabled, bool printBlackWhite, object value)
        {
            using (var back = new SolidBrush(backColor)) g.FillRectangle(back, rectangle);
            var face = Rectangle.Inflate(rectangle, -1, -1);
            ControlPaint.DrawButton(g, face, enabled ? ButtonState.Normal : ButtonState.Inactive);
            DrawText(g, face, Text, enabled ? SystemColors.ControlText : SystemColors.GrayText, font, AlignHorizontal.Center, false);
        }
    }

    public class MaskFormat
    {
        public MaskFormat(string pattern, string prompt, string literal) { Pattern = pattern; Prompt = prompt; Literal = literal; }
        public string Pattern { get; set; }
        public string Prompt { get; set; }
        public string Literal { get; set; }
    }

    /// <summary>
    /// This stub only stores the MaskFormat: the sheet edits such a cell in a plain text box and
    /// neither shows nor checks the pattern, whereas the library's mask editor limits the typed
    /// input to the mask.
    /// </summary>
    public class MaskEditor : GridEditor
    {
        public MaskFormat Format { get; set; }
    }

    /// <summary>How a number is shown: Digit is a .NET number format ("0.0"), with prefixes/suffixes and texts for zero and no value.</summary>
    public class NumberFormat
    {
        public NumberFormat(string digit, string positivePrefix, string positiveSuffix, string negativePrefix, string negativeSuffix, string zero, string @null)
        {
            Digit = digit; PositivePrefix = positivePrefix; PositiveSuffix = positiveSuffix;
            NegativePrefix = negativePrefix; NegativeSuffix = negativeSuffix; Zero = zero; Null = @null;
        }

        public string Digit { get; private set; }
        public string PositivePrefix { get; private set; }
        public string PositiveSuffix { get; private set; }
        public string NegativePrefix { get; private set; }
        public string NegativeSuffix { get; private set; }
        public string Zero { get; private set; }
        public string Null { get; private set; }

        internal string Format(object value)
        {
            if (value == null || value is DBNull) return Null ?? string.Empty;
            double number;
            if (!double.TryParse(Convert.ToString(value, CultureInfo.CurrentCulture), NumberStyles.Any, CultureInfo.CurrentCulture, out number))
                return Convert.ToString(value, CultureInfo.CurrentCulture);
            if (number == 0 && !string.IsNullOrEmpty(Zero)) return Zero;
            string text = Math.Abs(number).ToString(string.IsNullOrEmpty(Digit) ? "G" : Digit, CultureInfo.CurrentCulture);
            return number < 0 ? NegativePrefix + text + NegativeSuffix : PositivePrefix + text + PositiveSuffix;
        }
    }

    public class NumberEditor : GridEditor
    {
        public NumberEditor()
        {
            Format = new NumberFormat("G", string.Empty, string.Empty, "-", string.Empty, string.Empty, string.Empty);
            DisplayFormat = Format;
            MinValue = decimal.MinValue;
            MaxValue = decimal.MaxValue;
        }

        public NumberFormat Format { get; set; }
        public NumberFormat DisplayFormat { get; set; }
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }

        internal override string FormatValue(object value) { return (DisplayFormat ?? Format).Format(value); }
    }

    /// <summary>Shows a numeric value from 0 to 100 as a bar.</summary>
    public class ProgressBarEditor : GridEditor
    {
        public override void Draw(Graphics g, Rectangle rectangle, Color backColor, Color foreColor, Font font, TextEffect textEffect,
                                  AlignHorizontal alignHorizontal, AlignVertical alignVertical, bool enabled, bool printBlackWhite, object value)
        {
            using (var back = new SolidBrush(backColor)) g.FillRectangle(back, rectangle);
            double percent;
            if (value == null || !double.TryParse(Convert.ToString(value, CultureInfo.CurrentCulture), out percent)) return;
            int width = (int)(Math.Max(0, Math.Min(100, percent)) * (rectangle.Width - 4) / 100);
            g.FillRectangle(SystemBrushes.Highlight, rectangle.X + 2, rectangle.Y + 3, width, rectangle.Height - 6);
        }
    }
}
