/*
 * Combo box that holds its disabled-state colors in a DisabledColors object and passes itself to
 * that object whenever Enabled changes. The two color properties only store values.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using VALRIVIA.Framework.Common;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 無効なときの色を指定できるコンボ ボックスです。
    /// </summary>
    public class BasicComboBox : ComboBox
    {
        private readonly DisabledColors _disabledColors = new DisabledColors();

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

        /// <inheritdoc/>
        protected override void OnEnabledChanged(EventArgs e)
        {
            // Apply runs before the base call, so whatever it changes is already in place when
            // EnabledChanged subscribers run.
            _disabledColors.Apply(this);
            base.OnEnabledChanged(e);
        }
    }
}
