using GrapeCity.Win.ElTabelleSheet;

namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// フレームワークの標準のシート (ElTabelle の Sheet) です。
    /// </summary>
    public class BasicSheet : Sheet
    {
    }
}
