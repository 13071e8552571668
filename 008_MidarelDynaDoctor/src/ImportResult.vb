''' <summary>
''' ImportResult
''' </summary>
''' <remarks>
''' 吸込開口面積取得処理済み状態 Enum
''' </remarks>
''' <history>
'''     2011/10/xx 初版
''' </history>
Public Enum ImportResult As Integer
    ''' <summary>
    ''' 未
    ''' </summary>
    ''' <remarks></remarks>
    Yet = 0

    ''' <summary>
    ''' 済み
    ''' </summary>
    ''' <remarks></remarks>
    Done = 1

End Enum
