using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のリスト ボックスです。
    /// </summary>
    public class BasicListBox : ListBox
    {
    }
}
