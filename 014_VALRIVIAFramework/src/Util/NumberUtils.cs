using System;
using System.Globalization;

namespace VALRIVIA.Framework.Util
{
    /// <summary>
    /// 数値操作を行うユーティリティクラスです。
    /// </summary>
    public static class NumberUtils
    {
        /// <summary>
        /// 指定した小数桁で切り捨てます (0 方向)。例: RoundDown(92.5, 0) は 92、RoundDown(-1.25, 1) は -1.2。
        /// </summary>
        public static double RoundDown(double value, int digits)
        {
            decimal scale = Scale(digits);
            return (double)(Math.Truncate((decimal)value * scale) / scale);
        }

        /// <summary>
        /// 指定した小数桁で切り上げます (0 から離れる方向)。例: RoundUp(2.34, 0) は 3、RoundUp(-2.34, 1) は -2.4。
        /// </summary>
        public static double RoundUp(double value, int digits)
        {
            decimal scale = Scale(digits);
            decimal scaled = (decimal)value * scale;
            decimal truncated = Math.Truncate(scaled);
            if (scaled != truncated)
                truncated += Math.Sign(scaled);
            return (double)(truncated / scale);
        }

        /// <summary>
        /// JIS Z 8401 の規則 (最近接偶数への丸め) で丸めます。例: RoundJis(22.5, 0) は 22、RoundJis(17.5, 0) は 18。
        /// </summary>
        public static double RoundJis(double value, int digits)
        {
            return (double)Math.Round((decimal)value, digits, MidpointRounding.ToEven);
        }

        /// <summary>
        /// 文字列が数値として解釈できるかどうかを判断します。
        /// </summary>
        public static bool IsNumeric(string value)
        {
            double result;
            return double.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, out result);
        }

        /// <summary>
        /// 16 進文字列を整数に変換します。"&amp;h" および "0x" の接頭辞と前後の空白は無視されます。
        /// </summary>
        /// <exception cref="FormatException">16 進数として解釈できません。</exception>
        public static int HexStringToInteger(string value)
        {
            string text = value.Trim();
            if (text.StartsWith("&h", StringComparison.OrdinalIgnoreCase) || text.StartsWith("0x", StringComparison.OrdinalIgnoreCase))
                text = text.Substring(2);

            return Convert.ToInt32(text, 16);
        }

        /// <summary>
        /// 整数を 16 進文字列 (大文字、桁埋めなし) に変換します。
        /// </summary>
        public static string IntegerToHexString(int value)
        {
            return value.ToString("X", CultureInfo.InvariantCulture);
        }

        private static decimal Scale(int digits)
        {
            decimal scale = 1m;
            for (int i = 0; i < digits; i++)
                scale *= 10m;
            return scale;
        }
    }
}
