Namespace Entity
    ''' <summary>
    ''' Display ファイルの一画面分の設定を表します。
    ''' </summary>
    Public Class DisplaySetting

        ''' <summary>
        ''' The three lists start empty, so callers can add to them at once; TimeStamp stays
        ''' Nothing, which marks a screen without a timestamp.
        ''' </summary>
        Public Sub New()
            Me.No = String.Empty
            Me.Title = String.Empty
            Me.Format = New List(Of DisplayStyle)
            Me.Data = New List(Of DisplayStyle)
            Me.Converts = New List(Of DisplayConvert)
        End Sub

        ''' <summary>画面番号</summary>
        Public Property No As String
        ''' <summary>画面の見出し</summary>
        Public Property Title As String
        ''' <summary>固定の文字列</summary>
        Public Property Format As List(Of DisplayStyle)
        ''' <summary>解析して表示する値</summary>
        Public Property Data As List(Of DisplayStyle)
        ''' <summary>タイムスタンプ（ない場合は Nothing）</summary>
        Public Property TimeStamp As DisplayStyle
        ''' <summary>変換の定義</summary>
        Public Property Converts As List(Of DisplayConvert)
    End Class
End Namespace
