Imports System.Drawing

Namespace Graphics
    '''<summary>グラフィックスを表します。</summary>
    Public Interface IGraphics
        '''<summary>処理中かどうかを示す値を取得します。</summary>
        ReadOnly Property Busy As Boolean
        '''<summary>グラフィックスの更新を開始します。</summary>
        Sub BeginUpdate()
        '''<summary>グラフィックスの更新を終了します。</summary>
        Sub EndUpdate()
        '''<summary>アタッチされているグラフィックにオブジェクトがあるかを返します。</summary>
        Function Exists(name As String) As Boolean
        '''<summary>アタッチされているグラフィックに画像を設定します。</summary>
        Sub DrawImage(name As String, bounds As Rectangle, path As String)
        '''<summary>アタッチされているグラフィックにデザインを設定します。</summary>
        Sub DrawDesign(design As Entity.DesignEntity)
        '''<summary>オブジェクトを回転します。</summary>
        Sub RotateObject(name As String, angle As Single)
        '''<summary>オブジェクトの画像を変更します。</summary>
        Sub ChangeImage(name As String, bounds As Rectangle, path As String)
        '''<summary>オブジェクトの表示・非表示を変更します。</summary>
        Sub ChangeObjectVisible(name As String, visible As Boolean)
        '''<summary>オブジェクトの前景色を変更します。</summary>
        Sub ChangeObjectForeColor(name As String, color As Color)
        '''<summary>オブジェクトの背景色を変更します。</summary>
        Sub ChangeObjectBackColor(name As String, color As Color)
        '''<summary>オブジェクトの塗りつぶし色を変更します。</summary>
        Sub ChangeObjectFillColor(name As String, color As Color)
        '''<summary>オブジェクトの線の色変更します。</summary>
        Sub ChangeObjectLineColor(name As String, color As Color)
        '''<summary>オブジェクトを移動します。</summary>
        Sub MoveObject(name As String, x As Integer, y As Integer)
    End Interface
End Namespace
