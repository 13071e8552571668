/*
 * NumericUpDown that adds a PageUp/PageDown step, filters typed characters against a one-character
 * regular expression, and can replace the shown text with CustomFormatter output. UpdateEditText
 * is the hook the base control calls to refresh its text, so the formatter applies whenever the
 * display is refreshed. Setting CustomFormatter forces an immediate refresh.
 */
using System.Text.RegularExpressions;
using System.Windows.Forms;
using VALRIVIA.Framework.Globalization.Formatter;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 入力できる文字とページ単位の増減を指定できる数値入力コントロールです。
    /// </summary>
    public class BasicNumericUpDown : NumericUpDown
    {
        #region フィールド変数

        private CustomFormatter _customFormatter = new CustomFormatter();
        /// <summary>
        /// The default page step is 10; a negative value reverses the direction of the two keys.
        /// </summary>
        private decimal _pageIncrement = 10m;
        private string _possiblePattern = string.Empty;

        #endregion

        #region プロパティ

        /// <summary>
        /// 表示する値の書式設定を取得または設定します。FormatPattern が空の場合は標準の表示です。
        /// </summary>
        public CustomFormatter CustomFormatter
        {
            get { return _customFormatter; }
            set
            {
                _customFormatter = value ?? new CustomFormatter();
                UpdateEditText();
            }
        }

        /// <summary>
        /// PageUp / PageDown キーで増減する量を取得または設定します。
        /// </summary>
        public decimal PageIncrement
        {
            get { return _pageIncrement; }
            set { _pageIncrement = value; }
        }

        /// <summary>
        /// 入力できる 1 文字を表す正規表現 ("[0-9\-]" など) を取得または設定します。空の場合は制限しません。
        /// </summary>
        public string PossiblePattern
        {
            get { return _possiblePattern; }
            set { _possiblePattern = value ?? string.Empty; }
        }

        #endregion

        #region メソッド

        /// <inheritdoc/>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.PageUp || e.KeyCode == Keys.PageDown)
            {
                decimal step = e.KeyCode == Keys.PageUp ? _pageIncrement : -_pageIncrement;
                // The value is clamped because the Value setter throws outside Minimum to Maximum.
                // For example, with Value 95, Maximum 100 and step 10, PageUp gives Min(100, 105)
                // = 100.
                Value = System.Math.Max(Minimum, System.Math.Min(Maximum, Value + step));
                // Handled is set before the base call, so the base handler and KeyDown subscribers
                // see the key as already consumed.
                e.Handled = true;
            }
            base.OnKeyDown(e);
        }

        /// <inheritdoc/>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // Control characters such as Backspace always pass, so editing still works. Each typed
            // character is tested on its own; for example, the pattern "[0-9]" lets '5' through
            // and blocks 'a'.
            if (_possiblePattern.Length > 0 && !char.IsControl(e.KeyChar) && !Regex.IsMatch(e.KeyChar.ToString(), _possiblePattern))
                e.Handled = true;
            base.OnKeyPress(e);
        }

        /// <inheritdoc/>
        protected override void UpdateEditText()
        {
            // An empty FormatPattern falls back to the standard numeric display.
            if (_customFormatter == null || _customFormatter.FormatPattern.Length == 0)
                base.UpdateEditText();
            else
                Text = _customFormatter.Format(Value);
        }

        #endregion
    }
}
