/*
 * Turns a value into display text using an optional format pattern and the current culture.
 */
using System;
using System.Globalization;

namespace VALRIVIA.Framework.Globalization.Formatter
{
    /// <summary>
    /// コントロールの値を表示用の文字列に変換する書式設定クラスです。
    /// </summary>
    [Serializable]
    public class CustomFormatter
    {
        private string _formatPattern = string.Empty;

        /// <summary>
        /// 書式パターン ("0.0"、"yyyy/MM/dd" など) を取得または設定します。空の場合は値をそのまま文字列にします。
        /// </summary>
        public string FormatPattern
        {
            get { return _formatPattern; }
            // A null pattern is stored as "", so Format can check Length without a null test.
            set { _formatPattern = value ?? string.Empty; }
        }

        /// <summary>
        /// 値を書式パターンに従って現在のカルチャの文字列に変換します。null は空文字列になります。
        /// </summary>
        public string Format(object value)
        {
            if (value == null)
                return string.Empty;

            IFormattable formattable = value as IFormattable;
            // The pattern applies only to IFormattable values: 3.14159 with "0.0" gives "3.1",
            // while a string ignores the pattern because it is not IFormattable.
            if (formattable != null && _formatPattern.Length > 0)
                return formattable.ToString(_formatPattern, CultureInfo.CurrentCulture);

            // With an empty pattern or a non-formattable value, the culture's default text is
            // used, for example 3.5 gives "3,5" under a culture that uses a comma as decimal
            // separator.
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }
    }
}
