Namespace Entity
''' <summary>
''' TransferFrameType
''' </summary>
''' <remarks></remarks>
Public Enum TransferFrameType As Integer
    ''' <summary>
    ''' 送受信しない
    ''' </summary>
    ''' <remarks></remarks>
    None = 0

    ''' <summary>
    ''' コマンド
    ''' </summary>
    ''' <remarks></remarks>
    Swrt = 1

    ''' <summary>
    ''' 全リセット、全確認設定
    ''' </summary>
    ''' <remarks></remarks>
    Bulk = 2

    ''' <summary>
    ''' 個別設定
    ''' </summary>
    ''' <remarks></remarks>
    Individual = 3

    ''' <summary>
    ''' クリア処理
    ''' </summary>
    ''' <remarks></remarks>
    Clear = 4

End Enum
End Namespace
