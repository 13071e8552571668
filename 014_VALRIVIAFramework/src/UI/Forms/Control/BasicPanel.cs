using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のパネルです。
    /// </summary>
    public class BasicPanel : Panel
    {
    }
}
