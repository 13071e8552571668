using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using VALRIVIA.Framework.Util;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// 枠のないスプラッシュ画面の基本フォームです。ClickableRange をダブルクリックすると RollDialog を表示できます。
    /// </summary>
    public class SplashForm : Form
    {
        /// <summary>
        /// Window class style bit that asks the system to draw a shadow under the window.
        /// </summary>
        private const int CS_DROPSHADOW = 0x20000;

        /// <summary>
        /// SplashForm クラスの新しいインスタンスを初期化します。
        /// </summary>
        public SplashForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.CenterScreen;
            ShowInTaskbar = false;
        }

        /// <summary>
        /// フォームに影を付けるかどうかを取得または設定します。ハンドルの作成前に設定します。
        /// </summary>
        [DefaultValue(false)]
        public bool DropShadow { get; set; }

        /// <summary>
        /// ClickableRange のダブルクリックで RollDialog を表示するかどうかを取得または設定します。
        /// </summary>
        [DefaultValue(false)]
        public bool CanRollChange { get; set; }

        /// <summary>
        /// ダブルクリックを受け付けるクライアント座標の範囲を取得または設定します。
        /// </summary>
        public Rectangle ClickableRange { get; set; }

        /// <summary>
        /// ClickableRange のダブルクリックで表示するダイアログを取得または設定します。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Form RollDialog { get; set; }

        /// <summary>
        /// エントリ アセンブリの著作権表示を取得します。
        /// </summary>
        [Browsable(false)]
        public string Copyright
        {
            get { return AppUtils.GetAssemblyCopyrightAttribute().Copyright; }
        }

        /// <summary>
        /// エントリ アセンブリのバージョンを取得します。
        /// </summary>
        [Browsable(false)]
        public string Version
        {
            // If there is no entry assembly, this is the framework library's own version.
            get { return AppUtils.GetEntryAssembly().GetName().Version.ToString(); }
        }

        /// <inheritdoc/>
        protected override CreateParams CreateParams
        {
            // Read when the window handle is created. Changing DropShadow later has no effect
            // until the handle is created again.
            get
            {
                CreateParams createParams = base.CreateParams;
                if (DropShadow)
                    createParams.ClassStyle |= CS_DROPSHADOW;
                return createParams;
            }
        }

        /// <inheritdoc/>
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            // All three conditions must hold. ClickableRange defaults to an empty rectangle, which
            // contains no point, so until it is set no double-click opens the dialog. The dialog
            // is shown modally with this form as its owner.
            if (CanRollChange && RollDialog != null && ClickableRange.Contains(e.Location))
                RollDialog.ShowDialog(this);
        }
    }
}
