/*
 * Button that paints itself completely: background, focus rectangle, an optional Image at the
 * left, then a bold header at 1.25 times the font size with the description below it, both wrapped
 * to the remaining width. Every property setter calls Invalidate, so changes repaint at once. The
 * image and the text block are placed vertically by Align, which centers a given height in the
 * client area.
 */
using System.Drawing;
using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 画像、見出しおよび説明文を表示するコマンド リンク形式のボタンです。
    /// </summary>
    public class CommandLinkButton : Button
    {
        #region フィールド変数

        private string _headerText = string.Empty;
        private string _descriptionText = string.Empty;
        private VerticalAlign _imageVerticalAlign = VerticalAlign.Middle;
        private VerticalAlign _textVerticalAlign = VerticalAlign.Middle;

        #endregion

        #region プロパティ

        /// <summary>見出しの文字列を取得または設定します。</summary>
        public string HeaderText { get { return _headerText; } set { _headerText = value ?? string.Empty; Invalidate(); } }

        /// <summary>説明文を取得または設定します。</summary>
        public string DescriptionText { get { return _descriptionText; } set { _descriptionText = value ?? string.Empty; Invalidate(); } }

        /// <summary>画像の垂直方向の配置を取得または設定します。</summary>
        public VerticalAlign ImageVerticalAlign { get { return _imageVerticalAlign; } set { _imageVerticalAlign = value; Invalidate(); } }

        /// <summary>見出しと説明文の垂直方向の配置を取得または設定します。</summary>
        public VerticalAlign TextVerticalAlign { get { return _textVerticalAlign; } set { _textVerticalAlign = value; Invalidate(); } }

        #endregion

        #region メソッド

        /// <inheritdoc/>
        protected override void OnPaint(PaintEventArgs pevent)
        {
            Graphics graphics = pevent.Graphics;
            // base.OnPaint is never called, so the standard button border and pressed look are not
            // drawn and Paint event subscribers are not raised.
            graphics.Clear(BackColor);
            if (Focused)
                ControlPaint.DrawFocusRectangle(graphics, ClientRectangle);

            // The same 8-pixel gap is used at the left edge, between the image and the text, and
            // at the right edge.
            const int Margin = 8;
            int left = Margin;
            if (Image != null)
            {
                graphics.DrawImage(Image, left, Align(_imageVerticalAlign, Image.Height));
                // For example, a 32-pixel-wide image makes the text start at 8 + 32 + 8 = 48.
                left += Image.Width + Margin;
            }

            // A disabled button draws its text in GrayText whatever ForeColor is.
            Color textColor = Enabled ? ForeColor : SystemColors.GrayText;
            // The larger header font is created and disposed on every paint.
            using (Font headerFont = new Font(Font.FontFamily, Font.Size * 1.25f, FontStyle.Bold))
            {
                // For example, a client width of 300 with left at 48 leaves 300 - 48 - 8 = 244.
                // Measuring with height 0 and WordBreak returns the wrapped height at that width.
                int width = ClientSize.Width - left - Margin;
                Size headerSize = TextRenderer.MeasureText(graphics, _headerText, headerFont, new Size(width, 0), TextFormatFlags.WordBreak);
                Size descriptionSize = TextRenderer.MeasureText(graphics, _descriptionText, Font, new Size(width, 0), TextFormatFlags.WordBreak);
                // The header and description are centered together as one block. For example, a
                // client height of 60 with heights 20 and 15 gives top = (60 - 35) / 2 = 12.
                int top = Align(_textVerticalAlign, headerSize.Height + descriptionSize.Height);
                TextRenderer.DrawText(graphics, _headerText, headerFont, new Rectangle(left, top, width, headerSize.Height), textColor, TextFormatFlags.WordBreak);
                TextRenderer.DrawText(graphics, _descriptionText, Font, new Rectangle(left, top + headerSize.Height, width, descriptionSize.Height), textColor, TextFormatFlags.WordBreak);
            }
        }

        /// <summary>
        /// The result is negative when the content is taller than the client area, so drawing then
        /// starts above the top edge; integer division rounds toward zero.
        /// </summary>
        private int Align(VerticalAlign align, int height)
        {
            // VerticalAlign は Middle (中央) だけです。
            return (ClientSize.Height - height) / 2;
        }

        #endregion
    }
}
