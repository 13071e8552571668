/*
 * Compares sheet cell values by their current-culture strings: empty values sort first, two
 * numbers compare by value, and anything else falls back to culture-aware text order.
 */
using System;
using System.Collections;
using System.Globalization;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// シートの列を並べ替えるときのセルの値の比較子です。両方が数値なら数値として、それ以外は文字列として比較し、
    /// 空のセルは先頭になります。
    /// </summary>
    [Serializable]
    public class ColumnCompare : IComparer
    {
        /// <summary>
        /// 2 つのセルの値を比較します。
        /// </summary>
        public int Compare(object x, object y)
        {
            string left = Convert.ToString(x, CultureInfo.CurrentCulture) ?? string.Empty;
            string right = Convert.ToString(y, CultureInfo.CurrentCulture) ?? string.Empty;
            // Null and empty strings both count as empty, and two empties are equal; for example,
            // ("", "5") gives -1.
            if (left.Length == 0 || right.Length == 0)
                return left.Length.CompareTo(right.Length) == 0 ? 0 : (left.Length == 0 ? -1 : 1);

            double leftNumber, rightNumber;
            // Both values must parse: ("10", "9") compares as numbers, 10 > 9, but ("10", "abc")
            // uses text order. NumberStyles.Any also accepts currency symbols and thousands
            // separators.
            if (double.TryParse(left, NumberStyles.Any, CultureInfo.CurrentCulture, out leftNumber)
                && double.TryParse(right, NumberStyles.Any, CultureInfo.CurrentCulture, out rightNumber))
                return leftNumber.CompareTo(rightNumber);

            return string.Compare(left, right, StringComparison.CurrentCulture);
        }
    }
}
