/*
 * Switches a control to set colors while it is disabled and restores its own colors when it is
 * enabled again. Apply must be called on each Enabled change; _applied records whether the saved
 * colors are the ones to restore.
 */
using System.Drawing;

namespace VALRIVIA.Framework.Common
{
    /// <summary>
    /// コントロールが無効なときの背景色と前景色を切り替える補助クラスです (Basic* コントロールで共通)。Color.Empty の色は変更しません。
    /// </summary>
    internal sealed class DisabledColors
    {
        private Color _savedBackColor;
        private Color _savedForeColor;
        /// <summary>
        /// Stops a second Apply while still disabled from overwriting the saved colors with the
        /// disabled ones.
        /// </summary>
        private bool _applied;

        public Color BackColor { get; set; }

        public Color ForeColor { get; set; }

        /// <summary>
        /// コントロールの Enabled に合わせて色を切り替えます。
        /// </summary>
        public void Apply(System.Windows.Forms.Control control)
        {
            if (!control.Enabled && !_applied)
            {
                // The colors are saved even when BackColor or ForeColor is Empty, so restoring
                // puts back exactly what the control had.
                _savedBackColor = control.BackColor;
                _savedForeColor = control.ForeColor;
                if (!BackColor.IsEmpty) control.BackColor = BackColor;
                if (!ForeColor.IsEmpty) control.ForeColor = ForeColor;
                _applied = true;
            }
            else if (control.Enabled && _applied)
            {
                // Restoration happens only after a switch, so a control that was never disabled
                // keeps any colors changed in the meantime.
                _applied = false;
                control.BackColor = _savedBackColor;
                control.ForeColor = _savedForeColor;
            }
        }
    }
}
