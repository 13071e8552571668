using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のチェック ボックスです。
    /// </summary>
    public class BasicCheckBox : CheckBox
    {
    }
}
