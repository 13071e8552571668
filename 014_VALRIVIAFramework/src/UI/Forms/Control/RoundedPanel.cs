/*
 * Paints its own background instead of relying on Panel's default. In order, it draws an optional
 * offset shadow, then a gradient or solid fill, then an image, then a border. All shapes come from
 * one rounded-rectangle path built by CreatePath. The shadow offset shrinks the drawn shape, so
 * the shadow stays inside the control. Each property setter calls Invalidate, so any change
 * repaints at once.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 角の丸い枠、影、グラデーションの背景および画像を描画するパネルです。
    /// </summary>
    public class RoundedPanel : Panel
    {
        #region フィールド変数

        /// <summary>
        /// Color.Empty is the "off" value for the border and for each fill color, and OnPaint and
        /// CreateFillBrush check IsEmpty before drawing.
        /// </summary>
        private Color _borderColor = Color.Empty;
        private int _borderWidth = 1;
        private Color _fillColor = Color.Empty;
        private Color _gradientStartColor = Color.Empty;
        private Color _gradientEndColor = Color.Empty;
        private LinearGradientMode _gradientMode = LinearGradientMode.None;
        private Image _image;
        private Point _imageLocation = Point.Empty;
        /// <summary>
        /// Both the radius and the shadow offset are kept at zero or above by their setters.
        /// </summary>
        private int _roundCornerRadius;
        private int _shadowOffSet;

        #endregion

        /// <summary>
        /// RoundedPanel クラスの新しいインスタンスを初期化します。
        /// </summary>
        public RoundedPanel()
        {
            // UserPaint hands all drawing to OnPaint. AllPaintingInWmPaint and the double buffer
            // avoid flicker. ResizeRedraw repaints the whole control on every size change, which
            // the rounded shape needs.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        #region プロパティ

        /// <summary>枠線の色を取得または設定します。Color.Empty の場合は枠線を描きません。</summary>
        public Color BorderColor { get { return _borderColor; } set { _borderColor = value; Invalidate(); } }

        /// <summary>枠線の幅を取得または設定します。</summary>
        public int BorderWidth { get { return _borderWidth; } set { _borderWidth = value; Invalidate(); } }

        /// <summary>グラデーションなしのときの塗りつぶしの色を取得または設定します。</summary>
        public Color FillColor { get { return _fillColor; } set { _fillColor = value; Invalidate(); } }

        /// <summary>グラデーションの開始色を取得または設定します。</summary>
        public Color GradientStartColor { get { return _gradientStartColor; } set { _gradientStartColor = value; Invalidate(); } }

        /// <summary>グラデーションの終了色を取得または設定します。</summary>
        public Color GradientEndColor { get { return _gradientEndColor; } set { _gradientEndColor = value; Invalidate(); } }

        /// <summary>グラデーションの方向を取得または設定します。</summary>
        public LinearGradientMode GradientMode { get { return _gradientMode; } set { _gradientMode = value; Invalidate(); } }

        /// <summary>描画する画像を取得または設定します。</summary>
        public Image Image { get { return _image; } set { _image = value; Invalidate(); } }

        /// <summary>画像を描画する位置を取得または設定します。</summary>
        public Point ImageLocation { get { return _imageLocation; } set { _imageLocation = value; Invalidate(); } }

        /// <summary>角の半径を取得または設定します。0 の場合は角を丸めません。</summary>
        public int RoundCornerRadius { get { return _roundCornerRadius; } set { _roundCornerRadius = Math.Max(0, value); Invalidate(); } }

        /// <summary>影のずれ (ピクセル) を取得または設定します。0 の場合は影を描きません。</summary>
        public int ShadowOffSet { get { return _shadowOffSet; } set { _shadowOffSet = Math.Max(0, value); Invalidate(); } }

        #endregion

        #region メソッド

        /// <inheritdoc/>
        protected override void OnPaint(PaintEventArgs e)
        {
            // Drawing starts after the base call, so the shapes paint over whatever the base panel
            // drew.
            base.OnPaint(e);
            Graphics graphics = e.Graphics;
            graphics.SmoothingMode = SmoothingMode.AntiAlias;

            // The shape is reduced by one pixel, so the outline fits inside the client area, and
            // by the shadow offset, so the shadow fits too. For example, a 100 by 50 panel with
            // offset 4 gives a 95 by 45 shape at 0,0.
            Rectangle bounds = new Rectangle(0, 0, Width - 1 - _shadowOffSet, Height - 1 - _shadowOffSet);
            // A panel smaller than the shadow offset plus one pixel has no room for a shape, so
            // nothing is drawn.
            if (bounds.Width <= 0 || bounds.Height <= 0)
                return;

            // The shadow is the same shape moved down and right by the offset, filled with black
            // at alpha 64. It is drawn first, so the panel covers all of it except the offset
            // edge.
            if (_shadowOffSet > 0)
            {
                Rectangle shadow = bounds;
                shadow.Offset(_shadowOffSet, _shadowOffSet);
                using (GraphicsPath path = CreatePath(shadow))
                using (Brush brush = new SolidBrush(Color.FromArgb(64, Color.Black)))
                    graphics.FillPath(brush, path);
            }

            // One path serves the fill and the border, so both follow the same corners.
            using (GraphicsPath path = CreatePath(bounds))
            {
                using (Brush brush = CreateFillBrush(bounds))
                {
                    // A null brush means neither a gradient nor a fill color is set, so the inside
                    // stays unpainted.
                    if (brush != null)
                        graphics.FillPath(brush, path);
                }

                // The image is placed at ImageLocation in client coordinates and is drawn after
                // the fill, so it covers the fill.
                if (_image != null)
                    graphics.DrawImage(_image, _imageLocation);

                // The border goes last so it sits on top of the fill and the image. It needs both
                // a color and a positive width.
                if (!_borderColor.IsEmpty && _borderWidth > 0)
                {
                    using (Pen pen = new Pen(_borderColor, _borderWidth))
                        graphics.DrawPath(pen, path);
                }
            }
        }

        private Brush CreateFillBrush(Rectangle bounds)
        {
            // The gradient takes priority over FillColor, but only when it has a mode and both
            // colors. Otherwise the solid color is used.
            if (_gradientMode != LinearGradientMode.None && !_gradientStartColor.IsEmpty && !_gradientEndColor.IsEmpty)
            {
                // The panel's own gradient mode maps to the drawing library's mode. Horizontal and
                // Vertical map directly, and every other value except None becomes
                // BackwardDiagonal.
                System.Drawing.Drawing2D.LinearGradientMode mode =
                    _gradientMode == LinearGradientMode.Horizontal ? System.Drawing.Drawing2D.LinearGradientMode.Horizontal :
                    _gradientMode == LinearGradientMode.Vertical ? System.Drawing.Drawing2D.LinearGradientMode.Vertical :
                    System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal;
                return new LinearGradientBrush(bounds, _gradientStartColor, _gradientEndColor, mode);
            }

            return _fillColor.IsEmpty ? null : new SolidBrush(_fillColor);
        }

        private GraphicsPath CreatePath(Rectangle bounds)
        {
            GraphicsPath path = new GraphicsPath();
            // The corner diameter is twice the radius, capped by the shape's shorter side so
            // opposite arcs never overlap. For example, radius 30 on a 95 by 45 shape gives a
            // diameter of 45.
            int diameter = Math.Min(_roundCornerRadius * 2, Math.Min(bounds.Width, bounds.Height));
            // A zero radius, or a shape with no width or height, gives plain square corners.
            if (diameter <= 0)
            {
                path.AddRectangle(bounds);
                return path;
            }

            // The arcs go clockwise from the top-left corner, starting at 180, 270, 0 and 90
            // degrees. The path joins each arc to the next with a straight edge, and CloseFigure
            // adds the final left edge.
            path.AddArc(bounds.Left, bounds.Top, diameter, diameter, 180, 90);
            path.AddArc(bounds.Right - diameter, bounds.Top, diameter, diameter, 270, 90);
            path.AddArc(bounds.Right - diameter, bounds.Bottom - diameter, diameter, diameter, 0, 90);
            path.AddArc(bounds.Left, bounds.Bottom - diameter, diameter, diameter, 90, 90);
            path.CloseFigure();
            return path;
        }

        #endregion
    }
}
