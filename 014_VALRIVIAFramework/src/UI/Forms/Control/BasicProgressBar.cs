using System.Windows.Forms;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のプログレス バーです。
    /// </summary>
    public class BasicProgressBar : ProgressBar
    {
    }
}
