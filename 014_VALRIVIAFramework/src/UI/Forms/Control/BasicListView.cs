using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のリスト ビューです。
    /// </summary>
    public class BasicListView : ListView
    {
    }
}
