using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のステータス バーです。
    /// </summary>
    public class BasicStatusBar : StatusStrip
    {
    }
}
