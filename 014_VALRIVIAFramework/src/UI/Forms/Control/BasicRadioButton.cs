using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のラジオ ボタンです。
    /// </summary>
    public class BasicRadioButton : RadioButton
    {
    }
}
