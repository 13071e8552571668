using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のボタンです。
    /// </summary>
    public class BasicButton : Button
    {
    }
}
