using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のタブ コントロールです。
    /// </summary>
    public class BasicTabControl : TabControl
    {
    }
}
