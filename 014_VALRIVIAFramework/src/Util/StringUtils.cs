/*
 * Converts number and date text between the current culture and the invariant culture, for storing
 * or showing values. Each public pair is a thin wrapper over one of two private Convert methods.
 * The untyped one tries a number, then a date, and otherwise returns the text unchanged. The typed
 * one parses strictly as the given type. The file also holds two counter helpers: one increments
 * the trailing digits of a string, and one turns a 1-based number into spreadsheet-style letters.
 */
using System;
using System.Globalization;
using System.Text;

namespace VALRIVIA.Framework.Util
{
    /// <summary>
    /// 文字列操作を行うユーティリティクラスです。
    /// </summary>
    public static class StringUtils
    {
        #region Globalize / Localize

        /// <summary>
        /// 現在のカルチャの数値または日時の文字列を Invariant 文字列に変換します。どちらでもない場合はそのまま返します。
        /// </summary>
        public static string ToGlobalize(string value)
        {
            return ToGlobalize(value, null);
        }

        /// <summary>
        /// 現在のカルチャの数値または日時の文字列を、書式を指定して Invariant 文字列に変換します。
        /// </summary>
        public static string ToGlobalize(string value, string format)
        {
            return Convert(value, format, CultureInfo.CurrentCulture, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// 現在のカルチャの文字列を指定した型として解釈し、Invariant 文字列に変換します。
        /// </summary>
        public static string ToGlobalize(Type type, string value)
        {
            return ToGlobalize(type, value, null);
        }

        /// <summary>
        /// 現在のカルチャの文字列を指定した型として解釈し、書式を指定して Invariant 文字列に変換します。
        /// </summary>
        public static string ToGlobalize(Type type, string value, string format)
        {
            return Convert(type, value, format, CultureInfo.CurrentCulture, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Invariant の数値または日時の文字列を現在のカルチャの文字列に変換します。どちらでもない場合はそのまま返します。
        /// </summary>
        public static string ToLocalize(string value)
        {
            return ToLocalize(value, null);
        }

        /// <summary>
        /// Invariant の数値または日時の文字列を、書式を指定して現在のカルチャの文字列に変換します。
        /// </summary>
        public static string ToLocalize(string value, string format)
        {
            return Convert(value, format, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Invariant の文字列を指定した型として解釈し、現在のカルチャの文字列に変換します。
        /// </summary>
        public static string ToLocalize(Type type, string value)
        {
            return ToLocalize(type, value, null);
        }

        /// <summary>
        /// Invariant の文字列を指定した型として解釈し、書式を指定して現在のカルチャの文字列に変換します。
        /// </summary>
        public static string ToLocalize(Type type, string value, string format)
        {
            return Convert(type, value, format, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture);
        }

        private static string Convert(string value, string format, CultureInfo source, CultureInfo target)
        {
            // Null and empty strings are returned as they are, without parsing.
            if (string.IsNullOrEmpty(value))
                return value;

            double number;
            // A number is tried before a date, so text such as "12" that could be read either way
            // becomes a number. With a source culture that uses commas for decimals, "1.234,5"
            // reads as 1234.5 and converts to "1234.5" in the invariant culture.
            if (double.TryParse(value, NumberStyles.Float | NumberStyles.AllowThousands, source, out number))
                return number.ToString(format, target);

            DateTime date;
            if (DateTime.TryParse(value, source, DateTimeStyles.None, out date))
                return date.ToString(format, target);

            // Text that is neither a number nor a date comes back unchanged.
            return value;
        }

        private static string Convert(Type type, string value, string format, CultureInfo source, CultureInfo target)
        {
            if (string.IsNullOrEmpty(value))
                return value;

            // Unlike the untyped path, a value that cannot be parsed as the given type makes
            // ChangeType throw instead of returning the input.
            object parsed = System.Convert.ChangeType(value, type, source);
            IFormattable formattable = parsed as IFormattable;
            // Types that are not IFormattable ignore the format string and use plain conversion in
            // the target culture.
            return formattable != null ? formattable.ToString(format, target) : System.Convert.ToString(parsed, target);
        }

        #endregion

        /// <summary>
        /// 末尾の数字を 1 加算した文字列を返します。桁数は保持され、桁あふれでは 1 桁増えます。
        /// 末尾が数字でない場合は "1" を付加し、null または空文字列では "1" を返します。
        /// 例: "a09" は "a10"、"a99" は "a100"、"ab" は "ab1"。
        /// </summary>
        public static string IncrementString(string value)
        {
            if (string.IsNullOrEmpty(value))
                return "1";

            int start = value.Length;
            // Walks back over trailing ASCII digits only, so start ends at the first character of
            // that digit run.
            while (start > 0 && value[start - 1] >= '0' && value[start - 1] <= '9')
                start--;

            // No trailing digits, so "ab" becomes "ab1".
            if (start == value.Length)
                return value + "1";

            char[] digits = value.Substring(start).ToCharArray();
            int index = digits.Length - 1;
            while (index >= 0)
            {
                // Carries from the right. For "a09", the 9 becomes 0, then the 0 becomes 1, giving
                // "a10".
                if (digits[index] != '9')
                {
                    digits[index]++;
                    return value.Substring(0, start) + new string(digits);
                }
                digits[index] = '0';
                index--;
            }
            // Every digit was 9 and is now 0, so a leading 1 widens the run. For example, "a99"
            // becomes "a100".
            return value.Substring(0, start) + "1" + new string(digits);
        }

        /// <summary>
        /// 1 から始まる番号を英字の列に変換します。例: 1 は "A"、26 は "Z"、27 は "AA"。
        /// </summary>
        public static string ToAlphabet(int index)
        {
            // Zero or a negative number skips the loop and returns an empty string.
            StringBuilder result = new StringBuilder();
            while (index > 0)
            {
                // Subtracting one first makes the letters behave as base 26 with no zero digit.
                // For example, 28 becomes 27, 27 % 26 gives B, 27 / 26 gives 1, then 0 gives A, so
                // the result is "AB".
                index--;
                result.Insert(0, (char)('A' + (index % 26)));
                index /= 26;
            }
            return result.ToString();
        }
    }
}
