/*
 * Saves a form's bounds to a per-user XML file and restores them later, using FormPosition as the
 * serialized shape. The file path depends on the entry assembly name and the form's Name, so Load
 * and Save on forms with the same Name share one file. Save records the normal bounds even while
 * the form is maximized or minimized, plus a maximized flag. Load brings back those bounds and
 * then reapplies the maximized state.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using VALRIVIA.Framework.Serialization;
using VALRIVIA.Framework.Util;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フォームの位置と大きさを利用者ごとのファイル
    /// (LocalApplicationData\エントリ アセンブリ名\フォーム名.Position.xml) に保存し、復元します。
    /// </summary>
    public class PositionManager
    {
        private readonly Form _form;

        internal PositionManager(Form form)
        {
            _form = form;
        }

        /// <summary>
        /// 保存した位置と大きさを復元します。保存が無いか、どの画面にも表示されない位置の場合は何もしません。
        /// </summary>
        public void Load()
        {
            // A null result means nothing was read, and the method returns without touching the
            // form.
            FormPosition position = new XmlFileSerializer<FormPosition>().Deserialize(GetPath());
            if (position == null)
                return;

            Rectangle bounds = new Rectangle(position.X, position.Y, position.Width, position.Height);
            // The bounds are kept only if they overlap the working area of at least one current
            // screen. For example, a position saved on a monitor that has since been disconnected
            // is ignored, so the form opens where it would by default.
            if (!Array.Exists(Screen.AllScreens, screen => screen.WorkingArea.IntersectsWith(bounds)))
                return;

            // Manual makes the form keep the Bounds set on the next line instead of being
            // repositioned by its start position setting.
            _form.StartPosition = FormStartPosition.Manual;
            _form.Bounds = bounds;
            // Bounds are set before maximizing, so leaving the maximized state returns the form to
            // the saved normal size.
            if (position.Maximized)
                _form.WindowState = FormWindowState.Maximized;
        }

        /// <summary>
        /// 現在の位置と大きさを保存します。最大化または最小化中は元の位置と大きさを保存します。
        /// </summary>
        public void Save()
        {
            // While the form is maximized or minimized, Bounds describes that state. RestoreBounds
            // gives the normal rectangle that Load later reapplies.
            Rectangle bounds = _form.WindowState == FormWindowState.Normal ? _form.Bounds : _form.RestoreBounds;
            string path = GetPath();
            // On the first save the folder does not exist yet. CreateDirectory makes it and does
            // nothing if it is already there.
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            new XmlFileSerializer<FormPosition>().Serialize(path, new FormPosition
            {
                X = bounds.X,
                Y = bounds.Y,
                Width = bounds.Width,
                Height = bounds.Height,
                Maximized = _form.WindowState == FormWindowState.Maximized
            });
        }

        private string GetPath()
        {
            string folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), AppUtils.GetEntryAssembly().GetName().Name);
            // For example, entry assembly "Sample" and form Name "MainForm" give
            // LocalApplicationData\Sample\MainForm.Position.xml.
            return Path.Combine(folder, _form.Name + ".Position.xml");
        }
    }

    /// <summary>
    /// 保存するフォームの位置と大きさです。
    /// </summary>
    public class FormPosition
    {
        /// <summary>左端。</summary>
        public int X { get; set; }
        /// <summary>上端。</summary>
        public int Y { get; set; }
        /// <summary>幅。</summary>
        public int Width { get; set; }
        /// <summary>高さ。</summary>
        public int Height { get; set; }
        /// <summary>最大化されていたかどうか。</summary>
        public bool Maximized { get; set; }
    }
}
