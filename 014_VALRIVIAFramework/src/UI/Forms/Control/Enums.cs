namespace VALRIVIA.Framework.UI.Forms.Control
{
    /// <summary>
    /// RoundedPanel の背景のグラデーションの方向を表します。
    /// </summary>
    public enum LinearGradientMode
    {
        /// <summary>グラデーションなし (FillColor で塗りつぶし)。</summary>
        None,
        /// <summary>左から右。</summary>
        Horizontal,
        /// <summary>上から下。</summary>
        Vertical,
        /// <summary>右上から左下。</summary>
        BackwardDiagonal
    }

    /// <summary>
    /// 垂直方向の配置を表します。
    /// </summary>
    public enum VerticalAlign
    {
        /// <summary>中央。</summary>
        Middle
    }
}
