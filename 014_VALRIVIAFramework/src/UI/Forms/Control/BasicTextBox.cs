/*
 * Text box that fills in DefaultValue when it is left empty and then validated, and that applies
 * DisabledColors whenever Enabled changes. It also carries a CustomFormatter whose setter never
 * stores null.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using VALRIVIA.Framework.Common;
using VALRIVIA.Framework.Globalization.Formatter;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 既定値と無効なときの色を指定できるテキスト ボックスです。
    /// </summary>
    public class BasicTextBox : TextBox
    {
        #region フィールド変数

        private readonly DisabledColors _disabledColors = new DisabledColors();
        private CustomFormatter _customFormatter = new CustomFormatter();
        /// <summary>
        /// Empty means no default; the setter turns null into empty, so the Length check in
        /// OnValidated never meets null.
        /// </summary>
        private string _defaultValue = string.Empty;

        #endregion

        #region プロパティ

        /// <summary>
        /// 入力値の書式設定を取得または設定します。
        /// </summary>
        public CustomFormatter CustomFormatter
        {
            get { return _customFormatter; }
            set { _customFormatter = value ?? new CustomFormatter(); }
        }

        /// <summary>
        /// 空のまま確定されたときに設定する文字列を取得または設定します。
        /// </summary>
        public string DefaultValue
        {
            get { return _defaultValue; }
            set { _defaultValue = value ?? string.Empty; }
        }

        /// <summary>
        /// 無効なときの背景色を取得または設定します。
        /// </summary>
        public Color DisabledBackColor
        {
            get { return _disabledColors.BackColor; }
            set { _disabledColors.BackColor = value; }
        }

        /// <summary>
        /// 無効なときの前景色を取得または設定します。
        /// </summary>
        public Color DisabledForeColor
        {
            get { return _disabledColors.ForeColor; }
            set { _disabledColors.ForeColor = value; }
        }

        #endregion

        /// <inheritdoc/>
        protected override void OnEnabledChanged(EventArgs e)
        {
            // Apply runs before the base call, so EnabledChanged subscribers already see the
            // result.
            _disabledColors.Apply(this);
            base.OnEnabledChanged(e);
        }

        /// <inheritdoc/>
        protected override void OnValidated(EventArgs e)
        {
            // This runs only after validation has succeeded. For example, with DefaultValue "0",
            // clearing the box and tabbing away shows "0". Text made only of spaces has a length
            // above zero and is kept.
            if (TextLength == 0 && _defaultValue.Length > 0)
                Text = _defaultValue;
            base.OnValidated(e);
        }
    }
}
