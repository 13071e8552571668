/*
 * Label whose Text is always produced from Value through a CustomFormatter, with disabled-state
 * colors applied by DisabledColors whenever Enabled changes. ControlManager also assigns localized
 * texts through Value, so those texts pass through the formatter too.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using VALRIVIA.Framework.Common;
using VALRIVIA.Framework.Globalization.Formatter;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 値を書式設定して表示するラベルです。
    /// </summary>
    public class BasicLabel : Label
    {
        #region フィールド変数

        private readonly DisabledColors _disabledColors = new DisabledColors();
        /// <summary>
        /// Never null, because the CustomFormatter setter replaces null with a new default
        /// formatter.
        /// </summary>
        private CustomFormatter _customFormatter = new CustomFormatter();
        private object _value;

        #endregion

        #region プロパティ

        /// <summary>
        /// 表示する値を取得または設定します。設定すると CustomFormatter で書式設定した文字列が Text になります。
        /// </summary>
        [DefaultValue(null)]
        public object Value
        {
            get { return _value; }
            set
            {
                _value = value;
                // Text is recomputed only here. Replacing CustomFormatter does not reformat the
                // current Value until Value is set again, and a Text set directly is overwritten
                // by the next Value assignment.
                Text = _customFormatter.Format(value);
            }
        }

        /// <summary>
        /// Value の書式設定を取得または設定します。
        /// </summary>
        public CustomFormatter CustomFormatter
        {
            get { return _customFormatter; }
            set { _customFormatter = value ?? new CustomFormatter(); }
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
    }
}
