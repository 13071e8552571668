// Stand-in for GrapeCity.Win.ElTabelleSheet.SheetData: a sheet layout written as plain text.
//
// Layout form: items "key=value" separated by ';' or line breaks; blank items and lines starting with '#' are skipped.
// Lists inside a value are separated by '|'. A backslash takes the next character as it is (\; \| \, \\), \n is a
// line break in a caption or value. Counts start at 0; every key may be left out.
//   cols=N              number of columns (MaxColumns)
//   rows=N              number of rows (MaxRows)
//   headerrows=N        column-header rows (default 1)
//   headercols=N        row-header columns (default 1)
//   headers=a|b|c       captions of column-header row 0; headers1=... row 1, and so on
//   rowheaders=a|b|c    captions of row-header column 0, one per row; rowheaders1=... header column 1
//   headermerges=0,0:1,0|2,0:2,1   merged column-header blocks "leftColumn,topRow:rightColumn,bottomRow"
//   widths=80|60|60     column widths in pixels
//   rowheaderwidths=120 widths of the row-header columns in pixels (default 40)
//   editors=e0|e1|...   column editors; editors3=... gives the editors of the cells of row 3 (empty = none)
//   values3=a|b|c       cell values of row 3 (a Number cell gets a number)
// An editor is its class name without "Editor", optionally ":" and one argument:
//   Number[:digit format, e.g. 0.0]  CheckBox[:caption]  Label[:text]  Button[:caption]  Mask[:pattern]  ProgressBar
//   SuperiorCombo[:item,item,...]  RadioGroup[:item,item,...]   (an empty name is a plain text cell)
//
// In a form's .resx (the designer reads it with resources.GetObject("<sheet>.Data")) an entry looks like this:
//   <data name="sheet1.Data" type="GrapeCity.Win.ElTabelleSheet.SheetData, GrapeCity.Win.ElTabelleSheet">
//     <value>cols=3;rows=2;headers=Name|Value|Unit;widths=120|80|60;editors=|Number:0.0|</value>
//   </data>
// The value is turned into a SheetData by its TypeConverter. A project that embeds such an entry needs
// GenerateResourceUsePreserializedResources=true and a PackageReference to System.Resources.Extensions.
// Sheet.Load(path) reads a file holding the same text. A sheet given no layout starts empty.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Text;

namespace GrapeCity.Win.ElTabelleSheet
{
    [TypeConverter(typeof(SheetDataConverter))]
    public class SheetData
    {
        private readonly Dictionary<string, string> _items = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public SheetData(string text)
        {
            Text = text ?? string.Empty;
            foreach (var raw in Split(Text.Replace("\r", string.Empty), ';', '\n'))
            {
                var item = raw.Trim();
                if (item.Length == 0 || item.StartsWith("#", StringComparison.Ordinal)) continue;
                int eq = item.IndexOf('=');
                if (eq <= 0) throw new FormatException("Sheet layout item without '=': " + item);
                _items[item.Substring(0, eq).Trim()] = item.Substring(eq + 1).Trim();
            }
        }

        internal string Text { get; private set; }

        public override string ToString() { return Text; }

        internal int Number(string key, int fallback)
        {
            string v;
            return _items.TryGetValue(key, out v) && v.Length > 0 ? int.Parse(v, CultureInfo.InvariantCulture) : fallback;
        }

        /// <summary>The '|' list of a key, still escaped (see Unescape), or null when the key is absent.</summary>
        internal List<string> List(string key)
        {
            string v;
            return _items.TryGetValue(key, out v) ? Split(v, '|') : null;
        }

        /// <summary>Splits at unescaped separators and keeps the escapes, so parts can be split again.</summary>
        internal static List<string> Split(string text, params char[] separators)
        {
            var parts = new List<string>();
            var current = new StringBuilder();
            for (int i = 0; i < text.Length; i++)
            {
                char c = text[i];
                if (c == '\\' && i + 1 < text.Length)
                {
                    current.Append(c).Append(text[++i]);
                }
                else if (Array.IndexOf(separators, c) >= 0)
                {
                    parts.Add(current.ToString());
                    current.Length = 0;
                }
                else current.Append(c);
            }
            parts.Add(current.ToString());
            return parts;
        }

        internal static string Unescape(string text)
        {
            var result = new StringBuilder();
            for (int i = 0; i < text.Length; i++)
            {
                if (text[i] == '\\' && i + 1 < text.Length)
                {
                    char next = text[++i];
                    result.Append(next == 'n' ? '\n' : next);
                }
                else result.Append(text[i]);
            }
            return result.ToString();
        }
    }

    public class SheetDataConverter : TypeConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            return sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);
        }

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            var text = value as string;
            return text != null ? new SheetData(text) : base.ConvertFrom(context, culture, value);
        }

        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
        {
            var data = value as SheetData;
            return destinationType == typeof(string) && data != null ? data.Text : base.ConvertTo(context, culture, value, destinationType);
        }
    }
}
