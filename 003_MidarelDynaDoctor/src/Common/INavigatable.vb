Namespace Common
    ''' <summary>
    ''' 記録の表示位置を移動できるウィンドウを表します。
    ''' </summary>
    Public Interface INavigatable

        ''' <summary>表示中のレコードの位置</summary>
        Property ScrollPosition As Integer

        ''' <summary>記録の更新を確認する前に発生します。</summary>
        Event RenewalConfirming As EventHandler
        ''' <summary>記録の更新を確認した後に発生します。</summary>
        Event RenewalConfirmed As EventHandler
        ''' <summary>記録が更新されたときに発生します。</summary>
        Event RenewalChanged As EventHandler

    End Interface
End Namespace
